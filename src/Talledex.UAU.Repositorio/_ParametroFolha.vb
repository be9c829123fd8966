' Maps the table named by QuerySource, ParametroFolha, onto a SqlClientEntity. Typed properties
' and their s_ string twins read and write the current row through the base GetField, using a
' per-entity MyFields holder and the literal column name. Rows are loaded with LoadAll or
' LoadByPrimaryKey, after which Item moves the cursor and GetInfoData copies the current row into
' a ParametroFolhaInfo. Writes go the other way: AddNew, Insert, Alter and Delete take an info
' object and validate it first, and the overridden command builders take their statements from the
' Parameters factory, with CreateParameters fixing the column order. Where, Aggregate and Joins
' register conditions on the shared base Query, where they stay until the matching reset or clear
' runs.
#Region "Includes"
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region
''' <summary>
''' Every data operation here is handed to SqlClientEntity members such as LoadFromSql, GetField,
''' Query, RowCount, DefaultView and FindByPrimaryKey. Apart from the MyFields holder and the clause
''' caches, this class keeps no row data of its own.
''' </summary>
Public MustInherit Class _ParametroFolha
    Inherits SqlClientEntity
    ''' <summary>
    ''' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert and delete
    ''' commands, and the where registration. The join tear-offs repeat the literal "ParametroFolha"
    ''' and must be kept equal to it.
    ''' </summary>
    Public Sub New()
        ' The name is assigned in the constructor, so it is already set when Where, Aggregate or a
        ' tear-off reads Me.QuerySource to register a condition, and when the command overrides
        ' build their statements. AddWhereParemeter receives the string at the moment of each
        ' call, so conditions added earlier were given whatever name was current then.
        Me.QuerySource = "ParametroFolha"
    End Sub
#Region "AddNew Method"
    ''' <summary>
    ''' Only forwards to the base class. The overload taking ParametroFolhaInfo below fills the new
    ''' row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region
#Region "LoadAll Method"
    ''' <summary>
    ''' Loads every row of the table with no parameters and no WHERE clause.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The list is Nothing because the statement below has no placeholders. The text is fixed
        ' and has no WHERE, so it does not refer to any condition added through Where; those
        ' conditions belong to the entity's Query, not to this SQL string.
        Dim params As ListDictionary = Nothing

        ' Unlike LoadByPrimaryKey and the insert and delete commands, this concatenates the table
        ' name without square brackets. The Boolean from LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function
#End Region
#Region "LoadByPrimaryKey Method"
    ''' <summary>
    ''' Loads the rows whose Num_parF equals the argument and returns the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_parF As Integer) As Boolean
        ' A ListDictionary enumerates its entries in the order they were added, and that is the
        ' order CriaDeclaracaoParametros sees them. Here the only entry is keyed by the Parameter
        ' object from Parameters.Num_parF, and its value is the Integer argument.
        Dim params As ListDictionary = New ListDictionary()
        Dim Sql As String = ""
        ' The key is the only entry, matching the single column returned by GetPrimaryKeyFields.
        params.Add(_ParametroFolha.Parameters.Num_parF, Num_parF)
        ' strParams is built after the key is added, so it covers the single Num_parF entry. A
        ' second key column would have to be added to params before this call, or its text would
        ' be missing from the batch.
        Dim strParams As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' Sql is still "" when appended here, so the WHERE condition comes entirely from
        ' GetWherePrimaryKey below. The text returned by CriaDeclaracaoParametros is placed ahead
        ' of the SELECT in the same batch.
        Sql = strParams + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + Sql

        ' The WHERE text from GetWherePrimaryKey has to refer to the one parameter added above.
        Sql += Me.GetWherePrimaryKey()

        ' The same params dictionary is passed on, so LoadFromSql receives the values that match
        ' the text CriaDeclaracaoParametros produced from them. A key that matches no row still
        ' goes through LoadFromSql, and the base class decides what is returned in that case.
        Return MyBase.LoadFromSql(Sql, params, CommandTypeEnum.adCmdText)
    End Function
#End Region
#Region "ColumnNamesCOM"
    ''' <summary>
    ''' agx stays Nothing until ColumnNamesCOM first runs. Sharing one instance has no effect on
    ''' callers, because every property of ParametroFolhaColumnNames returns a literal and the
    ''' object keeps no state of its own.
    ''' </summary>
    Private agx As ParametroFolhaColumnNames

    ''' <summary>
    ''' Created on the first call and reused for the life of this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParametroFolhaColumnNames
        If (agx Is Nothing) Then agx = New ParametroFolhaColumnNames()

        Return agx
    End Function

    ''' <summary>
    ''' COM clients read column names through these properties, because ColumnNames and Parameters
    ''' are marked ComVisible(False). Each getter must return the same text as the matching constant
    ''' in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class ParametroFolhaColumnNames

#Region "ColumnNames Enumerator"
        ''' <summary>
        ''' Each getter returns its own literal and does not refer to the ColumnNames constant. The
        ''' two lists are therefore separate copies of the same seventeen names, from Num_parF to
        ''' VersaoESocial_parF.
        ''' </summary>
        Public ReadOnly Property Num_parF() As String
            Get

                Return "Num_parF"
            End Get
        End Property

        Public ReadOnly Property DescIRDep_parF() As String
            Get

                Return "DescIRDep_parF"
            End Get
        End Property

        Public ReadOnly Property IsencaoIR_parF() As String
            Get

                Return "IsencaoIR_parF"
            End Get
        End Property

        Public ReadOnly Property AbonoSal_parF() As String
            Get

                Return "AbonoSal_parF"
            End Get
        End Property

        Public ReadOnly Property PisoAbono_parF() As String
            Get

                Return "PisoAbono_parF"
            End Get
        End Property

        Public ReadOnly Property MenorNota_parF() As String
            Get

                Return "MenorNota_parF"
            End Get
        End Property

        Public ReadOnly Property PisoSal_parF() As String
            Get

                Return "PisoSal_parF"
            End Get
        End Property

        Public ReadOnly Property SalFamMin_parF() As String
            Get

                Return "SalFamMin_parF"
            End Get
        End Property

        Public ReadOnly Property BaseFamMin_parF() As String
            Get

                Return "BaseFamMin_parF"
            End Get
        End Property

        Public ReadOnly Property SalFamMax_parF() As String
            Get

                Return "SalFamMax_parF"
            End Get
        End Property

        Public ReadOnly Property BaseFamMax_parF() As String
            Get

                Return "BaseFamMax_parF"
            End Get
        End Property

        ''' <summary>
        ''' The suffix here is _ParF with a capital P, as in FeriasSequencia_ParF, while the other
        ''' columns end in _parF. The same spelling appears in ColumnNames, Parameters, MyFields and
        ''' every GetField and IsColumnNull call, so it has to be kept exactly as written.
        ''' </summary>
        Public ReadOnly Property TipoBaseIrrf_ParF() As String
            Get

                Return "TipoBaseIrrf_ParF"
            End Get
        End Property

        Public ReadOnly Property Anexos_parF() As String
            Get

                Return "Anexos_parF"
            End Get
        End Property

        Public ReadOnly Property IndFeriasDifRescisao_parF() As String
            Get

                Return "IndFeriasDifRescisao_parF"
            End Get
        End Property

        Public ReadOnly Property FeriasSequencia_ParF() As String
            Get

                Return "FeriasSequencia_ParF"
            End Get
        End Property

        Public ReadOnly Property DiasAfastPerdaFerias_parF() As String
            Get

                Return "DiasAfastPerdaFerias_parF"
            End Get
        End Property

        Public ReadOnly Property VersaoESocial_parF() As String
            Get

                Return "VersaoESocial_parF"
            End Get
        End Property

#End Region

    End Class

#End Region

    ''' <summary>
    ''' These strings are the table's column names. They key IsColumnNull and SetColumnNull and are
    ''' used by the where, aggregate and join conditions. A rename must change them together with
    ''' the names in Parameters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are copied into the calling code at compile time. Another assembly that
        ''' uses these names picks up a change only after it is rebuilt.
        ''' </summary>
        Public Const Num_parF As String = "Num_parF"
        Public Const DescIRDep_parF As String = "DescIRDep_parF"
        Public Const IsencaoIR_parF As String = "IsencaoIR_parF"
        Public Const AbonoSal_parF As String = "AbonoSal_parF"
        Public Const PisoAbono_parF As String = "PisoAbono_parF"
        Public Const MenorNota_parF As String = "MenorNota_parF"
        Public Const PisoSal_parF As String = "PisoSal_parF"
        Public Const SalFamMin_parF As String = "SalFamMin_parF"
        Public Const BaseFamMin_parF As String = "BaseFamMin_parF"
        Public Const SalFamMax_parF As String = "SalFamMax_parF"
        Public Const BaseFamMax_parF As String = "BaseFamMax_parF"
        Public Const TipoBaseIrrf_ParF As String = "TipoBaseIrrf_ParF"
        Public Const Anexos_parF As String = "Anexos_parF"
        Public Const IndFeriasDifRescisao_parF As String = "IndFeriasDifRescisao_parF"
        Public Const FeriasSequencia_ParF As String = "FeriasSequencia_ParF"
        Public Const DiasAfastPerdaFerias_parF As String = "DiasAfastPerdaFerias_parF"
        Public Const VersaoESocial_parF As String = "VersaoESocial_parF"
    End Class

    ''' <summary>
    ''' Every read calls CriaADODBAParameter again, and nothing is cached here. Each name is the
    ''' column name prefixed with "@", and GetInsertCommand relies on that to recover the column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Num_parF() As Parameter
            Get
                ' The Int, TinyInt, Bit and VarChar parameters pass a SqlDbType and one size
                ' argument. That size is 0 for every column except VersaoESocial_parF.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_parF", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescIRDep_parF() As Parameter
            Get
                ' The floating-point columns use a different overload: an ADO
                ' DataTypeEnum.adDouble type followed by two numeric arguments, 18 and 6, in place
                ' of a SqlDbType and a single size. Their entity properties are Double.
                Return UAUADODBUtil.CriaADODBAParameter("@DescIRDep_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property IsencaoIR_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IsencaoIR_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property AbonoSal_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AbonoSal_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PisoAbono_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PisoAbono_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property MenorNota_parF() As Parameter
            Get
                ' MenorNota_parF is a TinyInt and maps to a VB Byte property, so values run from 0
                ' to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@MenorNota_parF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PisoSal_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PisoSal_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property SalFamMin_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SalFamMin_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property BaseFamMin_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BaseFamMin_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property SalFamMax_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SalFamMax_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property BaseFamMax_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BaseFamMax_parF", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property TipoBaseIrrf_ParF() As Parameter
            Get
                ' TipoBaseIrrf_ParF, IndFeriasDifRescisao_parF and FeriasSequencia_ParF are Bit
                ' columns, exposed as Boolean properties.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoBaseIrrf_ParF", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_parF() As Parameter
            Get
                ' Anexos_parF is the second TinyInt column. Like MenorNota_parF it maps to a Byte
                ' property and converts through GetByte and SetByte, and through GetByteAsString
                ' and SetByteAsString.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_parF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IndFeriasDifRescisao_parF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndFeriasDifRescisao_parF", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property FeriasSequencia_ParF() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FeriasSequencia_ParF", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasAfastPerdaFerias_parF() As Parameter
            Get
                ' Int like the key, so DiasAfastPerdaFerias_parF is an Integer property, and its
                ' s_ twin converts through GetIntegerAsString and SetIntegerAsString.
                Return UAUADODBUtil.CriaADODBAParameter("@DiasAfastPerdaFerias_parF", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property VersaoESocial_parF() As Parameter
            Get
                ' Size 9 bounds the VersaoESocial_parF value sent through this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@VersaoESocial_parF", SqlDbType.VarChar, 9)
            End Get
        End Property
    End Class

#Region "MyFields"
    ''' <summary>
    ''' One holder per entity. Each typed property passes its entry to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Every entry starts as Nothing. In this class an entry is only ever passed to GetField next
    ''' to its column name; it is never read or assigned anywhere else here.
    ''' </summary>
    Private Class MyFields
        Public Property Num_parF() As UAUADODB.Field
        Public Property DescIRDep_parF() As UAUADODB.Field
        Public Property IsencaoIR_parF() As UAUADODB.Field
        Public Property AbonoSal_parF() As UAUADODB.Field
        Public Property PisoAbono_parF() As UAUADODB.Field
        Public Property MenorNota_parF() As UAUADODB.Field
        Public Property PisoSal_parF() As UAUADODB.Field
        Public Property SalFamMin_parF() As UAUADODB.Field
        Public Property BaseFamMin_parF() As UAUADODB.Field
        Public Property SalFamMax_parF() As UAUADODB.Field
        Public Property BaseFamMax_parF() As UAUADODB.Field
        Public Property TipoBaseIrrf_ParF() As UAUADODB.Field
        Public Property Anexos_parF() As UAUADODB.Field
        Public Property IndFeriasDifRescisao_parF() As UAUADODB.Field
        Public Property FeriasSequencia_ParF() As UAUADODB.Field
        Public Property DiasAfastPerdaFerias_parF() As UAUADODB.Field
        Public Property VersaoESocial_parF() As UAUADODB.Field
    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' The name string passed to GetField beside each MyFields entry must equal the ColumnNames
    ''' constant of that column.
    ''' </summary>
    Public Overridable Property Num_parF() As Integer
        Get
            ' The typed getter makes no null test, so reading a null Num_parF is left to
            ' GetInteger. s_Num_parF, by contrast, checks IsColumnNull first and returns "".
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_parF, "Num_parF"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_parF, "Num_parF"), Value)
        End Set
    End Property

    Public Overridable Property DescIRDep_parF() As Double
        Get
            ' Double columns go through GetDouble and SetDouble, matching the adDouble parameters
            ' built for them.
            Return MyBase.GetDouble(MyBase.GetField(fields.DescIRDep_parF, "DescIRDep_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.DescIRDep_parF, "DescIRDep_parF"), Value)
        End Set
    End Property

    Public Overridable Property IsencaoIR_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.IsencaoIR_parF, "IsencaoIR_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.IsencaoIR_parF, "IsencaoIR_parF"), Value)
        End Set
    End Property

    Public Overridable Property AbonoSal_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AbonoSal_parF, "AbonoSal_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.AbonoSal_parF, "AbonoSal_parF"), Value)
        End Set
    End Property

    Public Overridable Property PisoAbono_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PisoAbono_parF, "PisoAbono_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PisoAbono_parF, "PisoAbono_parF"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte property matching the TinyInt parameter. A value outside 0 to 255 cannot be held by the
    ''' property type.
    ''' </summary>
    Public Overridable Property MenorNota_parF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.MenorNota_parF, "MenorNota_parF"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.MenorNota_parF, "MenorNota_parF"), Value)
        End Set
    End Property

    Public Overridable Property PisoSal_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PisoSal_parF, "PisoSal_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PisoSal_parF, "PisoSal_parF"), Value)
        End Set
    End Property

    Public Overridable Property SalFamMin_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.SalFamMin_parF, "SalFamMin_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.SalFamMin_parF, "SalFamMin_parF"), Value)
        End Set
    End Property

    Public Overridable Property BaseFamMin_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.BaseFamMin_parF, "BaseFamMin_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.BaseFamMin_parF, "BaseFamMin_parF"), Value)
        End Set
    End Property

    Public Overridable Property SalFamMax_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.SalFamMax_parF, "SalFamMax_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.SalFamMax_parF, "SalFamMax_parF"), Value)
        End Set
    End Property

    Public Overridable Property BaseFamMax_parF() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.BaseFamMax_parF, "BaseFamMax_parF"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.BaseFamMax_parF, "BaseFamMax_parF"), Value)
        End Set
    End Property

    Public Overridable Property TipoBaseIrrf_ParF() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoBaseIrrf_ParF, "TipoBaseIrrf_ParF"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoBaseIrrf_ParF, "TipoBaseIrrf_ParF"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_parF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_parF, "Anexos_parF"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_parF, "Anexos_parF"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This Bit column, unlike TipoBaseIrrf_ParF, is copied with a null test in both AddNew and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property IndFeriasDifRescisao_parF() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndFeriasDifRescisao_parF, "IndFeriasDifRescisao_parF"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.IndFeriasDifRescisao_parF, "IndFeriasDifRescisao_parF"), Value)
        End Set
    End Property

    Public Overridable Property FeriasSequencia_ParF() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.FeriasSequencia_ParF, "FeriasSequencia_ParF"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.FeriasSequencia_ParF, "FeriasSequencia_ParF"), Value)
        End Set
    End Property

    Public Overridable Property DiasAfastPerdaFerias_parF() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.DiasAfastPerdaFerias_parF, "DiasAfastPerdaFerias_parF"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.DiasAfastPerdaFerias_parF, "DiasAfastPerdaFerias_parF"), Value)
        End Set
    End Property

    Public Overridable Property VersaoESocial_parF() As String
        Get
            ' Text passes through GetString and SetString with no trimming or length check in this
            ' class. The only size stated for this column here is the 9 on its parameter.
            Return MyBase.GetString(MyBase.GetField(fields.VersaoESocial_parF, "VersaoESocial_parF"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.VersaoESocial_parF, "VersaoESocial_parF"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' In the s_ properties an empty string stands for null in both directions. A null column reads
    ''' as "", and writing "" sets the column to null. Any other text is converted by the matching
    ''' Set...AsString before being stored.
    ''' </summary>
    Public Overridable Property s_Num_parF() As String
        Get
            If MyBase.IsColumnNull("Num_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_parF, "Num_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing a string to String.Empty with = also succeeds when the
            ' string is Nothing, so assigning Nothing nulls the column just as "" does.
            If String.Empty = Value Then
                ' Writing "" to s_Num_parF sets the key column itself to null.
                MyBase.SetColumnNull("Num_parF")
            Else
                ' SetIntegerAsString runs before the Num_parF setter. If the text cannot be
                ' converted and the call throws, nothing is written and the column keeps its
                ' value. Writing "42" converts first and then stores 42 through the typed setter.
                Me.Num_parF = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescIRDep_parF() As String
        Get
            If MyBase.IsColumnNull("DescIRDep_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.DescIRDep_parF, "DescIRDep_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DescIRDep_parF")
            Else
                ' Only the exact empty string maps to null. Text made only of spaces is not empty,
                ' so it goes to SetDoubleAsString like any other input.
                Me.DescIRDep_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IsencaoIR_parF() As String
        Get
            If MyBase.IsColumnNull("IsencaoIR_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.IsencaoIR_parF, "IsencaoIR_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IsencaoIR_parF")
            Else
                Me.IsencaoIR_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AbonoSal_parF() As String
        Get
            If MyBase.IsColumnNull("AbonoSal_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AbonoSal_parF, "AbonoSal_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AbonoSal_parF")
            Else
                Me.AbonoSal_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PisoAbono_parF() As String
        Get
            If MyBase.IsColumnNull("PisoAbono_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PisoAbono_parF, "PisoAbono_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PisoAbono_parF")
            Else
                Me.PisoAbono_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MenorNota_parF() As String
        Get
            If MyBase.IsColumnNull("MenorNota_parF") Then
                Return String.Empty
            Else
                ' When the column is not null, GetByteAsString formats the Byte, so the text read
                ' back represents a value the Byte property can hold.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.MenorNota_parF, "MenorNota_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MenorNota_parF")
            Else
                ' The text is converted by SetByteAsString and then stored through the Byte-typed
                ' MenorNota_parF setter, so the 0 to 255 range of the property also applies to
                ' text input.
                Me.MenorNota_parF = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PisoSal_parF() As String
        Get
            If MyBase.IsColumnNull("PisoSal_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PisoSal_parF, "PisoSal_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PisoSal_parF")
            Else
                Me.PisoSal_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SalFamMin_parF() As String
        Get
            If MyBase.IsColumnNull("SalFamMin_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.SalFamMin_parF, "SalFamMin_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("SalFamMin_parF")
            Else
                Me.SalFamMin_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseFamMin_parF() As String
        Get
            If MyBase.IsColumnNull("BaseFamMin_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseFamMin_parF, "BaseFamMin_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("BaseFamMin_parF")
            Else
                Me.BaseFamMin_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SalFamMax_parF() As String
        Get
            If MyBase.IsColumnNull("SalFamMax_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.SalFamMax_parF, "SalFamMax_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("SalFamMax_parF")
            Else
                Me.SalFamMax_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseFamMax_parF() As String
        Get
            If MyBase.IsColumnNull("BaseFamMax_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseFamMax_parF, "BaseFamMax_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("BaseFamMax_parF")
            Else
                Me.BaseFamMax_parF = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoBaseIrrf_ParF() As String
        Get
            If MyBase.IsColumnNull("TipoBaseIrrf_ParF") Then
                Return String.Empty
            Else
                ' GetBooleanAsString formats a non-null Bit. "" is returned only for null, so ""
                ' never stands for False.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoBaseIrrf_ParF, "TipoBaseIrrf_ParF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoBaseIrrf_ParF")
            Else
                Me.TipoBaseIrrf_ParF = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_parF() As String
        Get
            If MyBase.IsColumnNull("Anexos_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_parF, "Anexos_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_parF")
            Else
                Me.Anexos_parF = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndFeriasDifRescisao_parF() As String
        Get
            If MyBase.IsColumnNull("IndFeriasDifRescisao_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.IndFeriasDifRescisao_parF, "IndFeriasDifRescisao_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndFeriasDifRescisao_parF")
            Else
                Me.IndFeriasDifRescisao_parF = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FeriasSequencia_ParF() As String
        Get
            If MyBase.IsColumnNull("FeriasSequencia_ParF") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FeriasSequencia_ParF, "FeriasSequencia_ParF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FeriasSequencia_ParF")
            Else
                Me.FeriasSequencia_ParF = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasAfastPerdaFerias_parF() As String
        Get
            If MyBase.IsColumnNull("DiasAfastPerdaFerias_parF") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DiasAfastPerdaFerias_parF, "DiasAfastPerdaFerias_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DiasAfastPerdaFerias_parF")
            Else
                Me.DiasAfastPerdaFerias_parF = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VersaoESocial_parF() As String
        Get
            If MyBase.IsColumnNull("VersaoESocial_parF") Then
                Return String.Empty
            Else
                ' A non-null column that holds an empty string also reads as "", so through this
                ' property it cannot be told apart from a null column. Writing that "" back then
                ' stores null.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.VersaoESocial_parF, "VersaoESocial_parF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' This is a string column, yet "" written through s_VersaoESocial_parF is stored
                ' as null, never as an empty value.
                MyBase.SetColumnNull("VersaoESocial_parF")
            Else
                Me.VersaoESocial_parF = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' The clause holds only the entity reference, the tear-off and the per-column caches. The
    ''' conditions themselves live in _entity.Query, registered under the entity's QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' Where creates the clause once and passes Me, so the clause stays tied to that one
            ' entity for its whole life.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. The tear-off holds no conditions of its own; it only adds them
        ''' to the entity's query.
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
        ''' Every read of a property here builds a new WhereParameter and adds it to the query, so
        ''' reading the same property twice puts two conditions on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_parF() As WhereParameter
                Get
                    ' The condition is built with Operand.Equal and a new Parameter from
                    ' Parameters. The object returned is the same instance handed to the query, so
                    ' any change the caller makes to it affects the registered condition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_parF, Parameters.Num_parF, WhereParameter.Operand.Equal)
                    ' _entity is Private to WhereClause but can be reached here because
                    ' TearOffWhereParameter is nested inside it. The table name is read from the
                    ' entity at the time of the call.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property DescIRDep_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescIRDep_parF, Parameters.DescIRDep_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property IsencaoIR_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IsencaoIR_parF, Parameters.IsencaoIR_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property AbonoSal_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AbonoSal_parF, Parameters.AbonoSal_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property PisoAbono_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PisoAbono_parF, Parameters.PisoAbono_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property MenorNota_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MenorNota_parF, Parameters.MenorNota_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property PisoSal_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PisoSal_parF, Parameters.PisoSal_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property SalFamMin_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SalFamMin_parF, Parameters.SalFamMin_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseFamMin_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BaseFamMin_parF, Parameters.BaseFamMin_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property SalFamMax_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SalFamMax_parF, Parameters.SalFamMax_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseFamMax_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BaseFamMax_parF, Parameters.BaseFamMax_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoBaseIrrf_ParF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoBaseIrrf_ParF, Parameters.TipoBaseIrrf_ParF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_parF, Parameters.Anexos_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property IndFeriasDifRescisao_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndFeriasDifRescisao_parF, Parameters.IndFeriasDifRescisao_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property FeriasSequencia_ParF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FeriasSequencia_ParF, Parameters.FeriasSequencia_ParF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasAfastPerdaFerias_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasAfastPerdaFerias_parF, Parameters.DiasAfastPerdaFerias_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property VersaoESocial_parF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VersaoESocial_parF, Parameters.VersaoESocial_parF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and used by every property, so a tear-off built with
            ''' Nothing would fail on its first read.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read adds one parameter through TearOff, and later reads return that same
        ''' object. This property therefore contributes at most one condition per column until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_parF() As WhereParameter 
            Get
                If _Num_parF_W Is Nothing Then
                    _Num_parF_W = TearOff.Num_parF
                End If
                Return _Num_parF_W
            End Get
        End Property

        Public ReadOnly Property DescIRDep_parF() As WhereParameter 
            Get
                If _DescIRDep_parF_W Is Nothing Then
                    _DescIRDep_parF_W = TearOff.DescIRDep_parF
                End If
                Return _DescIRDep_parF_W
            End Get
        End Property

        Public ReadOnly Property IsencaoIR_parF() As WhereParameter 
            Get
                If _IsencaoIR_parF_W Is Nothing Then
                    _IsencaoIR_parF_W = TearOff.IsencaoIR_parF
                End If
                Return _IsencaoIR_parF_W
            End Get
        End Property

        Public ReadOnly Property AbonoSal_parF() As WhereParameter 
            Get
                If _AbonoSal_parF_W Is Nothing Then
                    _AbonoSal_parF_W = TearOff.AbonoSal_parF
                End If
                Return _AbonoSal_parF_W
            End Get
        End Property

        Public ReadOnly Property PisoAbono_parF() As WhereParameter 
            Get
                If _PisoAbono_parF_W Is Nothing Then
                    _PisoAbono_parF_W = TearOff.PisoAbono_parF
                End If
                Return _PisoAbono_parF_W
            End Get
        End Property

        Public ReadOnly Property MenorNota_parF() As WhereParameter 
            Get
                If _MenorNota_parF_W Is Nothing Then
                    _MenorNota_parF_W = TearOff.MenorNota_parF
                End If
                Return _MenorNota_parF_W
            End Get
        End Property

        Public ReadOnly Property PisoSal_parF() As WhereParameter 
            Get
                If _PisoSal_parF_W Is Nothing Then
                    _PisoSal_parF_W = TearOff.PisoSal_parF
                End If
                Return _PisoSal_parF_W
            End Get
        End Property

        Public ReadOnly Property SalFamMin_parF() As WhereParameter 
            Get
                If _SalFamMin_parF_W Is Nothing Then
                    _SalFamMin_parF_W = TearOff.SalFamMin_parF
                End If
                Return _SalFamMin_parF_W
            End Get
        End Property

        Public ReadOnly Property BaseFamMin_parF() As WhereParameter 
            Get
                If _BaseFamMin_parF_W Is Nothing Then
                    _BaseFamMin_parF_W = TearOff.BaseFamMin_parF
                End If
                Return _BaseFamMin_parF_W
            End Get
        End Property

        Public ReadOnly Property SalFamMax_parF() As WhereParameter 
            Get
                If _SalFamMax_parF_W Is Nothing Then
                    _SalFamMax_parF_W = TearOff.SalFamMax_parF
                End If
                Return _SalFamMax_parF_W
            End Get
        End Property

        Public ReadOnly Property BaseFamMax_parF() As WhereParameter 
            Get
                If _BaseFamMax_parF_W Is Nothing Then
                    _BaseFamMax_parF_W = TearOff.BaseFamMax_parF
                End If
                Return _BaseFamMax_parF_W
            End Get
        End Property

        Public ReadOnly Property TipoBaseIrrf_ParF() As WhereParameter 
            Get
                If _TipoBaseIrrf_ParF_W Is Nothing Then
                    _TipoBaseIrrf_ParF_W = TearOff.TipoBaseIrrf_ParF
                End If
                Return _TipoBaseIrrf_ParF_W
            End Get
        End Property

        Public ReadOnly Property Anexos_parF() As WhereParameter 
            Get
                If _Anexos_parF_W Is Nothing Then
                    _Anexos_parF_W = TearOff.Anexos_parF
                End If
                Return _Anexos_parF_W
            End Get
        End Property

        Public ReadOnly Property IndFeriasDifRescisao_parF() As WhereParameter 
            Get
                If _IndFeriasDifRescisao_parF_W Is Nothing Then
                    _IndFeriasDifRescisao_parF_W = TearOff.IndFeriasDifRescisao_parF
                End If
                Return _IndFeriasDifRescisao_parF_W
            End Get
        End Property

        Public ReadOnly Property FeriasSequencia_ParF() As WhereParameter 
            Get
                If _FeriasSequencia_ParF_W Is Nothing Then
                    _FeriasSequencia_ParF_W = TearOff.FeriasSequencia_ParF
                End If
                Return _FeriasSequencia_ParF_W
            End Get
        End Property

        Public ReadOnly Property DiasAfastPerdaFerias_parF() As WhereParameter 
            Get
                If _DiasAfastPerdaFerias_parF_W Is Nothing Then
                    _DiasAfastPerdaFerias_parF_W = TearOff.DiasAfastPerdaFerias_parF
                End If
                Return _DiasAfastPerdaFerias_parF_W
            End Get
        End Property

        Public ReadOnly Property VersaoESocial_parF() As WhereParameter 
            Get
                If _VersaoESocial_parF_W Is Nothing Then
                    _VersaoESocial_parF_W = TearOff.VersaoESocial_parF
                End If
                Return _VersaoESocial_parF_W
            End Get
        End Property


        ''' <summary>
        ''' There is one cache per column. Each is Nothing until its property is first read, and
        ''' again after WhereClauseReset, and it holds the same object that sits in the query's
        ''' where list.
        ''' </summary>
        Private _Num_parF_W As WhereParameter = Nothing
        Private _DescIRDep_parF_W As WhereParameter = Nothing
        Private _IsencaoIR_parF_W As WhereParameter = Nothing
        Private _AbonoSal_parF_W As WhereParameter = Nothing
        Private _PisoAbono_parF_W As WhereParameter = Nothing
        Private _MenorNota_parF_W As WhereParameter = Nothing
        Private _PisoSal_parF_W As WhereParameter = Nothing
        Private _SalFamMin_parF_W As WhereParameter = Nothing
        Private _BaseFamMin_parF_W As WhereParameter = Nothing
        Private _SalFamMax_parF_W As WhereParameter = Nothing
        Private _BaseFamMax_parF_W As WhereParameter = Nothing
        Private _TipoBaseIrrf_ParF_W As WhereParameter = Nothing
        Private _Anexos_parF_W As WhereParameter = Nothing
        Private _IndFeriasDifRescisao_parF_W As WhereParameter = Nothing
        Private _FeriasSequencia_ParF_W As WhereParameter = Nothing
        Private _DiasAfastPerdaFerias_parF_W As WhereParameter = Nothing
        Private _VersaoESocial_parF_W As WhereParameter = Nothing
        ''' <summary>
        ''' The cached parameters and the query's where list are cleared together. If only the query
        ''' were flushed, Where.Num_parF would keep returning a parameter that is no longer in the
        ''' query. If only the caches were cleared, the old conditions would stay in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_parF_W = Nothing
            _DescIRDep_parF_W = Nothing
            _IsencaoIR_parF_W = Nothing
            _AbonoSal_parF_W = Nothing
            _PisoAbono_parF_W = Nothing
            _MenorNota_parF_W = Nothing
            _PisoSal_parF_W = Nothing
            _SalFamMin_parF_W = Nothing
            _BaseFamMin_parF_W = Nothing
            _SalFamMax_parF_W = Nothing
            _BaseFamMax_parF_W = Nothing
            _TipoBaseIrrf_ParF_W = Nothing
            _Anexos_parF_W = Nothing
            _IndFeriasDifRescisao_parF_W = Nothing
            _FeriasSequencia_ParF_W = Nothing
            _DiasAfastPerdaFerias_parF_W = Nothing
            _VersaoESocial_parF_W = Nothing
            ' This runs after the caches are nulled, so the next property read registers a fresh
            ' parameter with the emptied query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity rather than this class, so the clause uses only Query and
        ''' QuerySource from it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' WhereClauseReset does not clear this. The tear-off keeps only its back reference and no
        ''' conditions, so keeping it after a reset leaves nothing behind in the query.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use. Conditions added through it stay in Query
    ''' until WhereClauseReset flushes them.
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
    ''' Same pattern as WhereClause. The cached properties add one AggregateParameter per column,
    ''' and TearOff adds a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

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
        ''' Every read builds a new AggregateParameter and adds it to the query, so reading a
        ''' property twice aggregates that column twice.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_parF() As AggregateParameter
                Get
                    ' AggregateParameter takes no operand, and AddAggregateParameter receives no
                    ' table name, unlike the where registration, which passes QuerySource. The
                    ' local is named where but holds an aggregate entry.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_parF, Parameters.Num_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescIRDep_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescIRDep_parF, Parameters.DescIRDep_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IsencaoIR_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IsencaoIR_parF, Parameters.IsencaoIR_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AbonoSal_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AbonoSal_parF, Parameters.AbonoSal_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PisoAbono_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PisoAbono_parF, Parameters.PisoAbono_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MenorNota_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MenorNota_parF, Parameters.MenorNota_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PisoSal_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PisoSal_parF, Parameters.PisoSal_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SalFamMin_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SalFamMin_parF, Parameters.SalFamMin_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseFamMin_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BaseFamMin_parF, Parameters.BaseFamMin_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SalFamMax_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SalFamMax_parF, Parameters.SalFamMax_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseFamMax_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BaseFamMax_parF, Parameters.BaseFamMax_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoBaseIrrf_ParF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoBaseIrrf_ParF, Parameters.TipoBaseIrrf_ParF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_parF, Parameters.Anexos_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndFeriasDifRescisao_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndFeriasDifRescisao_parF, Parameters.IndFeriasDifRescisao_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FeriasSequencia_ParF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FeriasSequencia_ParF, Parameters.FeriasSequencia_ParF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasAfastPerdaFerias_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasAfastPerdaFerias_parF, Parameters.DiasAfastPerdaFerias_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VersaoESocial_parF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VersaoESocial_parF, Parameters.VersaoESocial_parF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read adds the parameter through TearOff, and later reads return the same
        ''' object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_parF() As AggregateParameter 
            Get
                If _Num_parF_W Is Nothing Then
                    _Num_parF_W = TearOff.Num_parF
                End If
                Return _Num_parF_W
            End Get
        End Property

        Public ReadOnly Property DescIRDep_parF() As AggregateParameter 
            Get
                If _DescIRDep_parF_W Is Nothing Then
                    _DescIRDep_parF_W = TearOff.DescIRDep_parF
                End If
                Return _DescIRDep_parF_W
            End Get
        End Property

        Public ReadOnly Property IsencaoIR_parF() As AggregateParameter 
            Get
                If _IsencaoIR_parF_W Is Nothing Then
                    _IsencaoIR_parF_W = TearOff.IsencaoIR_parF
                End If
                Return _IsencaoIR_parF_W
            End Get
        End Property

        Public ReadOnly Property AbonoSal_parF() As AggregateParameter 
            Get
                If _AbonoSal_parF_W Is Nothing Then
                    _AbonoSal_parF_W = TearOff.AbonoSal_parF
                End If
                Return _AbonoSal_parF_W
            End Get
        End Property

        Public ReadOnly Property PisoAbono_parF() As AggregateParameter 
            Get
                If _PisoAbono_parF_W Is Nothing Then
                    _PisoAbono_parF_W = TearOff.PisoAbono_parF
                End If
                Return _PisoAbono_parF_W
            End Get
        End Property

        Public ReadOnly Property MenorNota_parF() As AggregateParameter 
            Get
                If _MenorNota_parF_W Is Nothing Then
                    _MenorNota_parF_W = TearOff.MenorNota_parF
                End If
                Return _MenorNota_parF_W
            End Get
        End Property

        Public ReadOnly Property PisoSal_parF() As AggregateParameter 
            Get
                If _PisoSal_parF_W Is Nothing Then
                    _PisoSal_parF_W = TearOff.PisoSal_parF
                End If
                Return _PisoSal_parF_W
            End Get
        End Property

        Public ReadOnly Property SalFamMin_parF() As AggregateParameter 
            Get
                If _SalFamMin_parF_W Is Nothing Then
                    _SalFamMin_parF_W = TearOff.SalFamMin_parF
                End If
                Return _SalFamMin_parF_W
            End Get
        End Property

        Public ReadOnly Property BaseFamMin_parF() As AggregateParameter 
            Get
                If _BaseFamMin_parF_W Is Nothing Then
                    _BaseFamMin_parF_W = TearOff.BaseFamMin_parF
                End If
                Return _BaseFamMin_parF_W
            End Get
        End Property

        Public ReadOnly Property SalFamMax_parF() As AggregateParameter 
            Get
                If _SalFamMax_parF_W Is Nothing Then
                    _SalFamMax_parF_W = TearOff.SalFamMax_parF
                End If
                Return _SalFamMax_parF_W
            End Get
        End Property

        Public ReadOnly Property BaseFamMax_parF() As AggregateParameter 
            Get
                If _BaseFamMax_parF_W Is Nothing Then
                    _BaseFamMax_parF_W = TearOff.BaseFamMax_parF
                End If
                Return _BaseFamMax_parF_W
            End Get
        End Property

        Public ReadOnly Property TipoBaseIrrf_ParF() As AggregateParameter 
            Get
                If _TipoBaseIrrf_ParF_W Is Nothing Then
                    _TipoBaseIrrf_ParF_W = TearOff.TipoBaseIrrf_ParF
                End If
                Return _TipoBaseIrrf_ParF_W
            End Get
        End Property

        Public ReadOnly Property Anexos_parF() As AggregateParameter 
            Get
                If _Anexos_parF_W Is Nothing Then
                    _Anexos_parF_W = TearOff.Anexos_parF
                End If
                Return _Anexos_parF_W
            End Get
        End Property

        Public ReadOnly Property IndFeriasDifRescisao_parF() As AggregateParameter 
            Get
                If _IndFeriasDifRescisao_parF_W Is Nothing Then
                    _IndFeriasDifRescisao_parF_W = TearOff.IndFeriasDifRescisao_parF
                End If
                Return _IndFeriasDifRescisao_parF_W
            End Get
        End Property

        Public ReadOnly Property FeriasSequencia_ParF() As AggregateParameter 
            Get
                If _FeriasSequencia_ParF_W Is Nothing Then
                    _FeriasSequencia_ParF_W = TearOff.FeriasSequencia_ParF
                End If
                Return _FeriasSequencia_ParF_W
            End Get
        End Property

        Public ReadOnly Property DiasAfastPerdaFerias_parF() As AggregateParameter 
            Get
                If _DiasAfastPerdaFerias_parF_W Is Nothing Then
                    _DiasAfastPerdaFerias_parF_W = TearOff.DiasAfastPerdaFerias_parF
                End If
                Return _DiasAfastPerdaFerias_parF_W
            End Get
        End Property

        Public ReadOnly Property VersaoESocial_parF() As AggregateParameter 
            Get
                If _VersaoESocial_parF_W Is Nothing Then
                    _VersaoESocial_parF_W = TearOff.VersaoESocial_parF
                End If
                Return _VersaoESocial_parF_W
            End Get
        End Property


        ''' <summary>
        ''' Only AggregateClauseReset clears these. The where caches are separate from them, so
        ''' resetting one clause leaves the other clause's entries in the query.
        ''' </summary>
        Private _Num_parF_W As AggregateParameter = Nothing
        Private _DescIRDep_parF_W As AggregateParameter = Nothing
        Private _IsencaoIR_parF_W As AggregateParameter = Nothing
        Private _AbonoSal_parF_W As AggregateParameter = Nothing
        Private _PisoAbono_parF_W As AggregateParameter = Nothing
        Private _MenorNota_parF_W As AggregateParameter = Nothing
        Private _PisoSal_parF_W As AggregateParameter = Nothing
        Private _SalFamMin_parF_W As AggregateParameter = Nothing
        Private _BaseFamMin_parF_W As AggregateParameter = Nothing
        Private _SalFamMax_parF_W As AggregateParameter = Nothing
        Private _BaseFamMax_parF_W As AggregateParameter = Nothing
        Private _TipoBaseIrrf_ParF_W As AggregateParameter = Nothing
        Private _Anexos_parF_W As AggregateParameter = Nothing
        Private _IndFeriasDifRescisao_parF_W As AggregateParameter = Nothing
        Private _FeriasSequencia_ParF_W As AggregateParameter = Nothing
        Private _DiasAfastPerdaFerias_parF_W As AggregateParameter = Nothing
        Private _VersaoESocial_parF_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Follows the same rule as WhereClauseReset: the cached aggregate parameters and the
        ''' query's aggregate list must be cleared together.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_parF_W = Nothing
            _DescIRDep_parF_W = Nothing
            _IsencaoIR_parF_W = Nothing
            _AbonoSal_parF_W = Nothing
            _PisoAbono_parF_W = Nothing
            _MenorNota_parF_W = Nothing
            _PisoSal_parF_W = Nothing
            _SalFamMin_parF_W = Nothing
            _BaseFamMin_parF_W = Nothing
            _SalFamMax_parF_W = Nothing
            _BaseFamMax_parF_W = Nothing
            _TipoBaseIrrf_ParF_W = Nothing
            _Anexos_parF_W = Nothing
            _IndFeriasDifRescisao_parF_W = Nothing
            _FeriasSequencia_ParF_W = Nothing
            _DiasAfastPerdaFerias_parF_W = Nothing
            _VersaoESocial_parF_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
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

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Insert, Update, Delete Methods"
    ' Create the parameters and assign them the source columns
    Protected Overrides Function GetInsertCommand() As Command
        ' The statement uses positional "?" markers under adCmdText, so values bind by their order
        ' in cmd.Parameters, not by name.
        Dim cmd As Command = New Command()
        Dim nomeColunas As Text.StringBuilder = New Text.StringBuilder
        Dim nomeParamentros As Text.StringBuilder = New Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' cmd.Parameters is empty until this call, and the loop below takes the whole column list
        ' from it. Anything appended to cmd before CreateParameters would therefore also become an
        ' INSERT column.
        Me.CreateParameters(cmd)

        ' Each parameter contributes one bracketed column, so the INSERT names only the columns
        ' CreateParameters appended. Any other column of the table is left to what the database
        ' supplies for an omitted column.
        For Each p As Parameter In cmd.Parameters
            nomeColunas.Append("[")
            ' The column name is the parameter name with every "@" removed, so "@Num_parF" becomes
            ' "Num_parF". A parameter whose name differs from its column name would make the
            ' INSERT name a column that is not in the table.
            nomeColunas.Append(p.Name.Replace("@", ""))
            nomeColunas.Append("],")
            ' Each parameter adds one "?", so the 17 appended parameters give 17 markers against
            ' 17 bracketed columns.
            nomeParamentros.Append("?,")
        Next

        ' The column list and the "?" list come from the same loop over cmd.Parameters, so the nth
        ' marker always binds to the nth bracketed column. Reordering CreateParameters moves both
        ' lists together. Each StringBuilder ends with a trailing comma, and ToString(0, Length -
        ' 1) drops it. Two parameters give "[Num_parF],[DescIRDep_parF]," trimmed to
        ' "[Num_parF],[DescIRDep_parF]", and "?,?," trimmed to "?,?". An empty collection would
        ' make Length - 1 equal -1 and ToString would throw, but CreateParameters always appends
        ' 17 entries.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, nomeColunas.ToString(0, nomeColunas.Length - 1), nomeParamentros.ToString(0, nomeParamentros.Length - 1))

        Return cmd
    End Function

    ' Create the parameters and assign them the source columns
    Protected Overrides Function GetUpdateCommand() As Command
        ' The update receives the same 17 parameters as the insert, key first.
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters are appended before GetSQLUpdate is called, because the statement text is
        ' derived from that collection.
        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the full collection, so the statement text follows the order set
        ' in CreateParameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ' Create the parameters and assign them the source columns
    Protected Overrides Function GetDeleteCommand() As Command
        Dim nomeParamentros As Text.StringBuilder = New Text.StringBuilder
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key is bound. The WHERE text from GetWherePrimaryKey must use this single
        ' parameter.
        cmd.Parameters.Append(Parameters.Num_parF)
        ' CommandText starts with the text built from the parameters, and the DELETE is appended
        ' with += so that text stays in front.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' LoadByPrimaryKey uses the same GetWherePrimaryKey text, so loading and deleting by key
        ' filter on exactly the same condition.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey
        
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all 17 columns with the key first. Adding a column needs a Parameters property, a
    ''' ColumnNames constant, a MyFields entry, a typed property, an s_ property and a line here. A
    ''' column missing from this list is never written by insert or update.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' The order of these appends sets the order of the INSERT columns and of the collection
        ' handed to GetSQLUpdate. It also matches the order in which AddNew assigns the columns.
        cmd.Parameters.Append(Parameters.Num_parF)
        cmd.Parameters.Append(Parameters.DescIRDep_parF)
        cmd.Parameters.Append(Parameters.IsencaoIR_parF)
        cmd.Parameters.Append(Parameters.AbonoSal_parF)
        cmd.Parameters.Append(Parameters.PisoAbono_parF)
        cmd.Parameters.Append(Parameters.MenorNota_parF)
        cmd.Parameters.Append(Parameters.PisoSal_parF)
        cmd.Parameters.Append(Parameters.SalFamMin_parF)
        cmd.Parameters.Append(Parameters.BaseFamMin_parF)
        cmd.Parameters.Append(Parameters.SalFamMax_parF)
        cmd.Parameters.Append(Parameters.BaseFamMax_parF)
        cmd.Parameters.Append(Parameters.TipoBaseIrrf_ParF)
        cmd.Parameters.Append(Parameters.Anexos_parF)
        cmd.Parameters.Append(Parameters.IndFeriasDifRescisao_parF)
        cmd.Parameters.Append(Parameters.FeriasSequencia_ParF)
        cmd.Parameters.Append(Parameters.DiasAfastPerdaFerias_parF)
        cmd.Parameters.Append(Parameters.VersaoESocial_parF)
    End Sub

    ''' <summary>
    ''' The key is the single column Num_parF. LoadByPrimaryKey and GetDeleteCommand bind only
    ''' Parameters.Num_parF, so a composite key would require changing them as well.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' This is a literal rather than ColumnNames.Num_parF. The two spell the same name and must
        ' stay equal.
        Return New String() {"Num_parF"}
    End Function

#End Region

    ''' <summary>
    ''' Item positions the cursor by walking from the first row, so the cost grows with Index. For
    ''' Index 3 it rewinds and moves three times, landing on the fourth row because positions count
    ''' from 0. With no rows, Index 0 takes the first branch, the loop runs zero times and only the
    ''' rewind happens.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Index equal to RowCount already counts as beyond the last row, because valid positions
        ' run from 0 to RowCount - 1. With RowCount 5 and Index 9, the method rewinds and moves
        ' four times, ending on the fifth row.
        If Index >= MyBase.RowCount Then
            'If beyond last row just seek to the end
            MyBase.Rewind()
            ' RowCount - 1 moves from the first row end on the last row itself.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes are treated like 0 and land on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The upper bound Index - 1 is inclusive, so exactly Index MoveNext calls are made.
            ' With Index 2, i takes the values 0 and 1 and the cursor stops on the third row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Stays Nothing until Joins is first read, so an entity that never reads Joins never calls
    ''' Query.SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is handed to Query.SetJoins only on first access. Later reads return the same
    ''' list, and the query keeps that instance.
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
    ''' Wraps one JoinParameter. Result columns and conditions added through this class are stored
    ''' in that parameter, not in the wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            ' The wrapper keeps only a reference. The JoinParameter it wraps is the one held in
            ' the JoinsProxy list under its alias.
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built over the JoinParameter, not over this wrapper, so the
                    ' conditions it adds go straight into that parameter's JoinConditions.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        Public Sub AddResultColumn(ByVal ColumnName as String)
            ' The column name is passed on as given; no brackets or alias are added here.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached references together. If only JoinConditions
        ''' were cleared, a cached property would keep returning a condition that is no longer
        ''' stored. After this call, the next read goes through TearOff and adds a new condition.
        ''' Being Protected, it can be called only from JoinClause or a derived type.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_parF_J = Nothing
            _DescIRDep_parF_J = Nothing
            _IsencaoIR_parF_J = Nothing
            _AbonoSal_parF_J = Nothing
            _PisoAbono_parF_J = Nothing
            _MenorNota_parF_J = Nothing
            _PisoSal_parF_J = Nothing
            _SalFamMin_parF_J = Nothing
            _BaseFamMin_parF_J = Nothing
            _SalFamMax_parF_J = Nothing
            _BaseFamMax_parF_J = Nothing
            _TipoBaseIrrf_ParF_J = Nothing
            _Anexos_parF_J = Nothing
            _IndFeriasDifRescisao_parF_J = Nothing
            _FeriasSequencia_ParF_J = Nothing
            _DiasAfastPerdaFerias_parF_J = Nothing
            _VersaoESocial_parF_J = Nothing
        End Sub

#Region "JoinParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the where tear-offs, each join tear-off first looks in JoinConditions under
            ''' the column name. A second read therefore returns the stored condition instead of
            ''' adding another one, even through a fresh JoinClause wrapper.
            ''' </summary>
            Public ReadOnly Property Num_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Num_parF") Then
                        Return Me._clause.JoinConditions("Num_parF")
                    Else
                        ' The last argument names this table and has to equal the QuerySource set
                        ' in the constructor. Renaming the table means changing this literal in
                        ' every join tear-off.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_parF, Parameters.Num_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        ' The lookup above uses the bare column name. A later read finds this
                        ' condition again only if AddJoinCondition stores it under that same name.
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DescIRDep_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DescIRDep_parF") Then
                        Return Me._clause.JoinConditions("DescIRDep_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DescIRDep_parF, Parameters.DescIRDep_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property IsencaoIR_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IsencaoIR_parF") Then
                        Return Me._clause.JoinConditions("IsencaoIR_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.IsencaoIR_parF, Parameters.IsencaoIR_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property AbonoSal_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("AbonoSal_parF") Then
                        Return Me._clause.JoinConditions("AbonoSal_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.AbonoSal_parF, Parameters.AbonoSal_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PisoAbono_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PisoAbono_parF") Then
                        Return Me._clause.JoinConditions("PisoAbono_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.PisoAbono_parF, Parameters.PisoAbono_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property MenorNota_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("MenorNota_parF") Then
                        Return Me._clause.JoinConditions("MenorNota_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.MenorNota_parF, Parameters.MenorNota_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PisoSal_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PisoSal_parF") Then
                        Return Me._clause.JoinConditions("PisoSal_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.PisoSal_parF, Parameters.PisoSal_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property SalFamMin_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("SalFamMin_parF") Then
                        Return Me._clause.JoinConditions("SalFamMin_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.SalFamMin_parF, Parameters.SalFamMin_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property BaseFamMin_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("BaseFamMin_parF") Then
                        Return Me._clause.JoinConditions("BaseFamMin_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.BaseFamMin_parF, Parameters.BaseFamMin_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property SalFamMax_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("SalFamMax_parF") Then
                        Return Me._clause.JoinConditions("SalFamMax_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.SalFamMax_parF, Parameters.SalFamMax_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property BaseFamMax_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("BaseFamMax_parF") Then
                        Return Me._clause.JoinConditions("BaseFamMax_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.BaseFamMax_parF, Parameters.BaseFamMax_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoBaseIrrf_ParF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoBaseIrrf_ParF") Then
                        Return Me._clause.JoinConditions("TipoBaseIrrf_ParF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoBaseIrrf_ParF, Parameters.TipoBaseIrrf_ParF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Anexos_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Anexos_parF") Then
                        Return Me._clause.JoinConditions("Anexos_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_parF, Parameters.Anexos_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property IndFeriasDifRescisao_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IndFeriasDifRescisao_parF") Then
                        Return Me._clause.JoinConditions("IndFeriasDifRescisao_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.IndFeriasDifRescisao_parF, Parameters.IndFeriasDifRescisao_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property FeriasSequencia_ParF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("FeriasSequencia_ParF") Then
                        Return Me._clause.JoinConditions("FeriasSequencia_ParF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.FeriasSequencia_ParF, Parameters.FeriasSequencia_ParF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DiasAfastPerdaFerias_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DiasAfastPerdaFerias_parF") Then
                        Return Me._clause.JoinConditions("DiasAfastPerdaFerias_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DiasAfastPerdaFerias_parF, Parameters.DiasAfastPerdaFerias_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property VersaoESocial_parF() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VersaoESocial_parF") Then
                        Return Me._clause.JoinConditions("VersaoESocial_parF")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.VersaoESocial_parF, Parameters.VersaoESocial_parF, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroFolha")
                        Me._clause.AddJoinCondition(where)

                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Despite the name, this is the JoinParameter itself, shared with the JoinClause that
            ''' created the tear-off.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Unlike the tear-offs, this method lets the caller choose the parameter and the operand,
        ''' and the reference can point at another joined table. The result is stored in this
        ''' clause's JoinParameter.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumName as String
            ' With no FromJoinClause, the key is the parameter name without "@", so a parameter
            ' named "@Num_parF" gives Num_parF. With a clause whose JoinedAlias is P, the same
            ' parameter gives [P].[Num_parF].
            If FromJoinClause is nothing Then
                ColumName = ColumnParameter.Name.Replace("@", "") 
            Else
                ' FromJoinClause._joinparameter is Private, but it can be read here because this
                ' code runs inside JoinClause itself.
                ColumName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A condition already stored under the same reference is returned unchanged, so a
            ' second call with a different Operand keeps the first operand.
            If _joinparameter.JoinConditions.ContainsKey(ColumName) Then
                Return _joinparameter.JoinConditions(ColumName)
            Else
                ' The table argument is Nothing here, whereas the tear-off conditions pass
                ' "ParametroFolha".
                Dim Condition as JoinCondition =  new JoinCondition(ColumName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(Condition)
                Return Condition
            End If
        End Function

        ''' <summary>
        ''' The first read goes through TearOff, which looks in JoinConditions first, so on later
        ''' reads this cache only saves that lookup. ClearJoinConditions empties the cache.
        ''' </summary>
        Public ReadOnly Property Num_parF() As JoinCondition 
            Get
                If _Num_parF_J Is Nothing Then
                    _Num_parF_J = TearOff.Num_parF
                End If
                Return _Num_parF_J
            End Get
        End Property

        Public ReadOnly Property DescIRDep_parF() As JoinCondition 
            Get
                If _DescIRDep_parF_J Is Nothing Then
                    _DescIRDep_parF_J = TearOff.DescIRDep_parF
                End If
                Return _DescIRDep_parF_J
            End Get
        End Property

        Public ReadOnly Property IsencaoIR_parF() As JoinCondition 
            Get
                If _IsencaoIR_parF_J Is Nothing Then
                    _IsencaoIR_parF_J = TearOff.IsencaoIR_parF
                End If
                Return _IsencaoIR_parF_J
            End Get
        End Property

        Public ReadOnly Property AbonoSal_parF() As JoinCondition 
            Get
                If _AbonoSal_parF_J Is Nothing Then
                    _AbonoSal_parF_J = TearOff.AbonoSal_parF
                End If
                Return _AbonoSal_parF_J
            End Get
        End Property

        Public ReadOnly Property PisoAbono_parF() As JoinCondition 
            Get
                If _PisoAbono_parF_J Is Nothing Then
                    _PisoAbono_parF_J = TearOff.PisoAbono_parF
                End If
                Return _PisoAbono_parF_J
            End Get
        End Property

        Public ReadOnly Property MenorNota_parF() As JoinCondition 
            Get
                If _MenorNota_parF_J Is Nothing Then
                    _MenorNota_parF_J = TearOff.MenorNota_parF
                End If
                Return _MenorNota_parF_J
            End Get
        End Property

        Public ReadOnly Property PisoSal_parF() As JoinCondition 
            Get
                If _PisoSal_parF_J Is Nothing Then
                    _PisoSal_parF_J = TearOff.PisoSal_parF
                End If
                Return _PisoSal_parF_J
            End Get
        End Property

        Public ReadOnly Property SalFamMin_parF() As JoinCondition 
            Get
                If _SalFamMin_parF_J Is Nothing Then
                    _SalFamMin_parF_J = TearOff.SalFamMin_parF
                End If
                Return _SalFamMin_parF_J
            End Get
        End Property

        Public ReadOnly Property BaseFamMin_parF() As JoinCondition 
            Get
                If _BaseFamMin_parF_J Is Nothing Then
                    _BaseFamMin_parF_J = TearOff.BaseFamMin_parF
                End If
                Return _BaseFamMin_parF_J
            End Get
        End Property

        Public ReadOnly Property SalFamMax_parF() As JoinCondition 
            Get
                If _SalFamMax_parF_J Is Nothing Then
                    _SalFamMax_parF_J = TearOff.SalFamMax_parF
                End If
                Return _SalFamMax_parF_J
            End Get
        End Property

        Public ReadOnly Property BaseFamMax_parF() As JoinCondition 
            Get
                If _BaseFamMax_parF_J Is Nothing Then
                    _BaseFamMax_parF_J = TearOff.BaseFamMax_parF
                End If
                Return _BaseFamMax_parF_J
            End Get
        End Property

        Public ReadOnly Property TipoBaseIrrf_ParF() As JoinCondition 
            Get
                If _TipoBaseIrrf_ParF_J Is Nothing Then
                    _TipoBaseIrrf_ParF_J = TearOff.TipoBaseIrrf_ParF
                End If
                Return _TipoBaseIrrf_ParF_J
            End Get
        End Property

        Public ReadOnly Property Anexos_parF() As JoinCondition 
            Get
                If _Anexos_parF_J Is Nothing Then
                    _Anexos_parF_J = TearOff.Anexos_parF
                End If
                Return _Anexos_parF_J
            End Get
        End Property

        Public ReadOnly Property IndFeriasDifRescisao_parF() As JoinCondition 
            Get
                If _IndFeriasDifRescisao_parF_J Is Nothing Then
                    _IndFeriasDifRescisao_parF_J = TearOff.IndFeriasDifRescisao_parF
                End If
                Return _IndFeriasDifRescisao_parF_J
            End Get
        End Property

        Public ReadOnly Property FeriasSequencia_ParF() As JoinCondition 
            Get
                If _FeriasSequencia_ParF_J Is Nothing Then
                    _FeriasSequencia_ParF_J = TearOff.FeriasSequencia_ParF
                End If
                Return _FeriasSequencia_ParF_J
            End Get
        End Property

        Public ReadOnly Property DiasAfastPerdaFerias_parF() As JoinCondition 
            Get
                If _DiasAfastPerdaFerias_parF_J Is Nothing Then
                    _DiasAfastPerdaFerias_parF_J = TearOff.DiasAfastPerdaFerias_parF
                End If
                Return _DiasAfastPerdaFerias_parF_J
            End Get
        End Property

        Public ReadOnly Property VersaoESocial_parF() As JoinCondition 
            Get
                If _VersaoESocial_parF_J Is Nothing Then
                    _VersaoESocial_parF_J = TearOff.VersaoESocial_parF
                End If
                Return _VersaoESocial_parF_J
            End Get
        End Property


        ''' <summary>
        ''' Only ClearJoinConditions clears these, and it empties JoinConditions in the same call,
        ''' so the caches and the stored conditions stay in step.
        ''' </summary>
        Private _Num_parF_J As JoinCondition = Nothing
        Private _DescIRDep_parF_J As JoinCondition = Nothing
        Private _IsencaoIR_parF_J As JoinCondition = Nothing
        Private _AbonoSal_parF_J As JoinCondition = Nothing
        Private _PisoAbono_parF_J As JoinCondition = Nothing
        Private _MenorNota_parF_J As JoinCondition = Nothing
        Private _PisoSal_parF_J As JoinCondition = Nothing
        Private _SalFamMin_parF_J As JoinCondition = Nothing
        Private _BaseFamMin_parF_J As JoinCondition = Nothing
        Private _SalFamMax_parF_J As JoinCondition = Nothing
        Private _BaseFamMax_parF_J As JoinCondition = Nothing
        Private _TipoBaseIrrf_ParF_J As JoinCondition = Nothing
        Private _Anexos_parF_J As JoinCondition = Nothing
        Private _IndFeriasDifRescisao_parF_J As JoinCondition = Nothing
        Private _FeriasSequencia_ParF_J As JoinCondition = Nothing
        Private _DiasAfastPerdaFerias_parF_J As JoinCondition = Nothing
        Private _VersaoESocial_parF_J As JoinCondition = Nothing

        ''' <summary>
        ''' All joined state lives in this reference. The other fields are only caches over it.
        ''' </summary>
        Private _joinparameter as JoinParameter
        ''' <summary>
        ''' ClearJoinConditions does not reset this. It points at the same JoinParameter whose
        ''' conditions that method has just cleared, so it stays usable.
        ''' </summary>
        Private _tearOff as TearOffJoinParameter
    End Class


    ''' <summary>
    ''' Lookup is by the joined alias given when the join was added.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' An alias that is not in the list returns Nothing, so callers must test the result before
        ''' using it. Every read wraps the stored JoinParameter in a new JoinClause, so the
        ''' wrapper's cached _..._J fields and its TearOff start empty each time. Conditions still
        ''' carry over between reads because they are stored in the JoinParameter, not in the
        ''' wrapper.
        ''' </summary>
        Public Default ReadOnly Property ThisJoin(ByVal JoinedAlias as String) As JoinClause
            Get
                ' Item is reached only after Contains succeeds for the same alias, so JoinClause
                ' is never built from a lookup of a missing alias.
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get
        End Property
    End Class

#End Region

#Region "Validação Padrão"
    ''' <summary>
    ''' AddNew, Insert and Alter call this before doing anything else, so an exception from
    ''' validation leaves the entity untouched. Delete goes through ValidaDELETE instead.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParametroFolhaInfo As ParametroFolhaInfo)
        Try
            ValidaDadosNotNull(objParametroFolhaInfo)
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            ' Every catch block in this class does the same.
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal Num_parF As Integer)
    End Sub
    ''' <summary>
    ''' Verifica se os campos obrigatórios foram enviados
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParametroFolhaInfo As ParametroFolhaInfo)
        Dim strTemp As String = ""

        Try
            If strTemp <> "" Then
                Throw New ExceptionValoresInvalidos("", strTemp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "AddNew, Insert, Delete e Alter"
    ''' <summary>
    ''' A row is added only when the key is not among the rows already loaded. Otherwise the found
    ''' row's columns are overwritten, so calling this twice with the same Num_parF updates instead
    ''' of duplicating. Columns that are null in the info object are written as null, not as that
    ''' object's defaults.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParametroFolhaInfo As ParametroFolhaInfo)
        Try
            ValidaDados(objParametroFolhaInfo)

            ' With no rows loaded the lookup is skipped and a new row is always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objParametroFolhaInfo)
                ' EOF after the lookup means the key was not found, and only then is a row added.
                ' Otherwise the assignments below go to the row the lookup left current.
                If Me.DefaultView.EOF Then
                    ' MyBase.AddNew is called here rather than Me.AddNew, so the overridable
                    ' forwarder in this class is bypassed. The two reach the same base method only
                    ' while no derived class overrides AddNew.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is assigned first and without the IsColumnNull branch used for the nullable
            ' columns that follow.
            Me.Num_parF = objParametroFolhaInfo.Num_parF
            ' The name comes from the info object's ColumnNames, while SetColumnNull acts on this
            ' entity. Both classes must therefore use identical column names.
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.DescIRDep_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.DescIRDep_parF)
            Else
                Me.DescIRDep_parF = objParametroFolhaInfo.DescIRDep_parF
            End If
            ' The remaining nullable columns follow the same test-then-assign pattern, in the same
            ' order as CreateParameters.
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.IsencaoIR_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.IsencaoIR_parF)
            Else
                Me.IsencaoIR_parF = objParametroFolhaInfo.IsencaoIR_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.AbonoSal_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.AbonoSal_parF)
            Else
                Me.AbonoSal_parF = objParametroFolhaInfo.AbonoSal_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.PisoAbono_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.PisoAbono_parF)
            Else
                Me.PisoAbono_parF = objParametroFolhaInfo.PisoAbono_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.MenorNota_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.MenorNota_parF)
            Else
                Me.MenorNota_parF = objParametroFolhaInfo.MenorNota_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.PisoSal_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.PisoSal_parF)
            Else
                Me.PisoSal_parF = objParametroFolhaInfo.PisoSal_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.SalFamMin_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.SalFamMin_parF)
            Else
                Me.SalFamMin_parF = objParametroFolhaInfo.SalFamMin_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.BaseFamMin_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.BaseFamMin_parF)
            Else
                Me.BaseFamMin_parF = objParametroFolhaInfo.BaseFamMin_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.SalFamMax_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.SalFamMax_parF)
            Else
                Me.SalFamMax_parF = objParametroFolhaInfo.SalFamMax_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.BaseFamMax_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.BaseFamMax_parF)
            Else
                Me.BaseFamMax_parF = objParametroFolhaInfo.BaseFamMax_parF
            End If
            ' Apart from the key, TipoBaseIrrf_ParF is the only column assigned with no null
            ' branch. The value the info object returns is written even when its column is null
            ' there.
            Me.TipoBaseIrrf_ParF = objParametroFolhaInfo.TipoBaseIrrf_ParF
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.Anexos_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.Anexos_parF)
            Else
                Me.Anexos_parF = objParametroFolhaInfo.Anexos_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.IndFeriasDifRescisao_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.IndFeriasDifRescisao_parF)
            Else
                Me.IndFeriasDifRescisao_parF = objParametroFolhaInfo.IndFeriasDifRescisao_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.FeriasSequencia_ParF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.FeriasSequencia_ParF)
            Else
                Me.FeriasSequencia_ParF = objParametroFolhaInfo.FeriasSequencia_ParF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.DiasAfastPerdaFerias_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.DiasAfastPerdaFerias_parF)
            Else
                Me.DiasAfastPerdaFerias_parF = objParametroFolhaInfo.DiasAfastPerdaFerias_parF
            End If
            If (objParametroFolhaInfo.IsColumnNull(objParametroFolhaInfo.ColumnNames.VersaoESocial_parF)) Then
                MyBase.SetColumnNull(objParametroFolhaInfo.ColumnNames.VersaoESocial_parF)
            Else
                ' The value goes through the typed VersaoESocial_parF setter, not the s_ property,
                ' so the rule that "" means null does not apply. An empty string in the info
                ' object is passed to SetString as it is.
                Me.VersaoESocial_parF = objParametroFolhaInfo.VersaoESocial_parF
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so a validation exception stops the insert.
    ''' </summary>
    Public Sub Insert(ByVal objParametroFolhaInfo As ParametroFolhaInfo)
        Try
            ValidaDados(objParametroFolhaInfo)

            ' MyBase.Insert receives the object that was just validated. Unlike AddNew, this
            ' overload does no row lookup of its own.
            MyBase.Insert(objParametroFolhaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Alter, so a validation exception stops the change.
    ''' </summary>
    Public Sub Alter(ByVal objParametroFolhaInfo As ParametroFolhaInfo)
        Try
            ValidaDados(objParametroFolhaInfo)

            ' Alter follows the same validate-then-delegate order as Insert and does no row lookup
            ' here.
            MyBase.Alter(objParametroFolhaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key, because the delete command binds nothing else
    ''' (GetDeleteCommand appends only Parameters.Num_parF).
    ''' </summary>
    Public Sub Delete(ByVal Num_parF As Integer)
        Try
            ' ValidaDELETE runs here and again inside the overload called below, so on this path
            ' it runs twice for the same key.
            ValidaDELETE(Num_parF)
            Dim objParametroFolhaInfo As New ParametroFolhaInfo
            objParametroFolhaInfo.Num_parF = Num_parF
            ' Forwards to the info overload, so the database delete and the removal from the
            ' loaded rows happen on one path.
            Delete(objParametroFolhaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After MyBase.Delete, this also removes the matching row from the rows already loaded in this
    ''' entity, if it is among them.
    ''' </summary>
    Public Sub Delete(ByVal objParametroFolhaInfo As ParametroFolhaInfo)
        Dim objReg As ParametroFolha = New ParametroFolha()
        Try
            ValidaDELETE(objParametroFolhaInfo.Num_parF)

            ' If MyBase.Delete throws, the catch rethrows before the local lookup, and the loaded
            ' rows stay as they were.
            MyBase.Delete(objParametroFolhaInfo)
            ' With no rows loaded there is nothing local to remove, and the lookup is skipped.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the current row. Position and filter are stored before it
                ' and restored after it, whether or not the row is found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The lookup uses a separate info object that carries only the key, so the
                ' caller's object is not handed to FindByPrimaryKey.
                Dim objInfo As ParametroFolhaInfo = New ParametroFolhaInfo
                objInfo.Num_parF = objParametroFolhaInfo.Num_parF
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF after the lookup means the key is not among the loaded rows, and nothing
                ' local is removed.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the found row only.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' The restore is paired with the store call inside the same RowCount branch, so
                ' with no rows loaded neither one runs.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "InfoData - Carrega os Dados do DataReader na InfoData"
    ''' <summary>
    ''' Copies only the current row into a new info object. Columns that are null here are left
    ''' unset on the returned object, so it keeps its own defaults for them.
    ''' </summary>
    Public Function GetInfoData() As ParametroFolhaInfo
        ' objInfo is created before the row test, so callers always get an object and never
        ' Nothing.
        Dim objInfo As ParametroFolhaInfo = New ParametroFolhaInfo()
        ' The test fails when BOF or EOF is true, that is, when there is no current row. In
        ' that case a blank info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Num_parF is copied with no null check, just as AddNew assigns it with none.
            objInfo.Num_parF = Me.Num_parF
            ' This is the read-side counterpart of AddNew, which tests IsColumnNull on the info
            ' object before writing each of these columns.
            If Not MyBase.IsColumnNull("DescIRDep_parF") Then
                objInfo.DescIRDep_parF = Me.DescIRDep_parF
            End If
            If Not MyBase.IsColumnNull("IsencaoIR_parF") Then
                objInfo.IsencaoIR_parF = Me.IsencaoIR_parF
            End If
            If Not MyBase.IsColumnNull("AbonoSal_parF") Then
                objInfo.AbonoSal_parF = Me.AbonoSal_parF
            End If
            If Not MyBase.IsColumnNull("PisoAbono_parF") Then
                objInfo.PisoAbono_parF = Me.PisoAbono_parF
            End If
            If Not MyBase.IsColumnNull("MenorNota_parF") Then
                objInfo.MenorNota_parF = Me.MenorNota_parF
            End If
            If Not MyBase.IsColumnNull("PisoSal_parF") Then
                objInfo.PisoSal_parF = Me.PisoSal_parF
            End If
            If Not MyBase.IsColumnNull("SalFamMin_parF") Then
                objInfo.SalFamMin_parF = Me.SalFamMin_parF
            End If
            If Not MyBase.IsColumnNull("BaseFamMin_parF") Then
                objInfo.BaseFamMin_parF = Me.BaseFamMin_parF
            End If
            If Not MyBase.IsColumnNull("SalFamMax_parF") Then
                objInfo.SalFamMax_parF = Me.SalFamMax_parF
            End If
            If Not MyBase.IsColumnNull("BaseFamMax_parF") Then
                objInfo.BaseFamMax_parF = Me.BaseFamMax_parF
            End If
            ' Like the key, TipoBaseIrrf_ParF is copied with no null check.
            objInfo.TipoBaseIrrf_ParF = Me.TipoBaseIrrf_ParF
            If Not MyBase.IsColumnNull("Anexos_parF") Then
                objInfo.Anexos_parF = Me.Anexos_parF
            End If
            If Not MyBase.IsColumnNull("IndFeriasDifRescisao_parF") Then
                objInfo.IndFeriasDifRescisao_parF = Me.IndFeriasDifRescisao_parF
            End If
            If Not MyBase.IsColumnNull("FeriasSequencia_ParF") Then
                objInfo.FeriasSequencia_ParF = Me.FeriasSequencia_ParF
            End If
            If Not MyBase.IsColumnNull("DiasAfastPerdaFerias_parF") Then
                objInfo.DiasAfastPerdaFerias_parF = Me.DiasAfastPerdaFerias_parF
            End If
            If Not MyBase.IsColumnNull("VersaoESocial_parF") Then
                objInfo.VersaoESocial_parF = Me.VersaoESocial_parF
            End If
        End If
        ' The same return serves both cases, so a blank object does not by itself show whether a
        ' row was current.
        Return objInfo
    End Function
#End Region
End Class
