' Maps rows of the VwContab_AdiantamentoLiquido view onto the recordset held by the
' SqlClientEntity base. Typed properties read and write the current row, and s_ properties wrap
' them with text conversion and a rule that turns "" into null. Info objects come in through
' AddNew, Insert and Alter, which all run ValidaDados first, and go out through GetInfoData, which
' Delete() also uses to choose the row to delete. GetInsertCommand and GetUpdateCommand both take
' their columns from CreateParameters, whose append order fixes the column list and the marker
' order. Where and Aggregate register per-column parameters with the entity's Query and cache one
' per column until their reset methods clear the caches and flush the query.
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the view VwContab_AdiantamentoLiquido. It maps each view column to typed and
''' string properties, validates the required columns, builds the insert, update and delete
''' commands, and offers per-column filter and aggregate helpers.
''' </summary>
Public MustInherit Class _VwContab_AdiantamentoLiquido
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity instance, shared by all typed properties of that instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' The view name is set at construction, so it is in place before LoadAll, the command builders
    ''' or the Where helpers read QuerySource. A subclass constructor runs after this one and can
    ''' still assign a different value.
    ''' </summary>
    Public Sub New() 
        ' This view name is used by LoadAll, the insert, the delete and every Where parameter
        ' registration.
        Me.QuerySource = "VwContab_AdiantamentoLiquido"
    End Sub

    ''' <summary>
    ''' Forwards to the base AddNew with no validation. The overload taking an info object validates
    ''' and copies values.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' The AddNew(info) overload calls MyBase.AddNew directly rather than this override, so
        ' code added here would not run on that path. Callers of this overload fill the new row
        ' afterwards through the properties.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' LoadFromSql receives a statement built from QuerySource alone, so no Where condition is part
    ''' of this text. The Boolean result is passed back unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The SQL text has no WHERE clause, so every row of the view is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. Nothing until the first call.
    ''' </summary>
    Dim awv As VwContab_AdiantamentoLiquidoColumnNames
     
    ''' <summary>
    ''' Returns one cached instance per entity, created on the first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As VwContab_AdiantamentoLiquidoColumnNames
        ' awv stays Nothing until the first call. After that this test is false and the same
        ' object is reused for the life of this entity.
        If awv Is Nothing Then
            awv = New VwContab_AdiantamentoLiquidoColumnNames()
        End If
		
        ' Two calls on one entity return the identical instance, so comparing the results with Is
        ' gives True.
        Return awv
    End Function


    ''' <summary>
    ''' Each typed property reads and writes through the cached field of its column together with
    ''' the column name. The matching s_ property adds the mapping between "" and null.
    ''' </summary>
    Public Overridable Property Liquido As System.Int32
        Get
            ' Liquido is first in CreateParameters, so its value fills the first column and the
            ' first ? marker of the insert. AddNew(info) and GetInfoData copy it without any null
            ' test.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Liquido, "Liquido"))
        End Get
        Set
            ' The setter hands GetField the same slot and column name as the getter, so reading
            ' and writing Liquido work on the same column.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Liquido, "Liquido"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16, matching the SmallInt parameter, so values run from -32768 to 32767. The same holds
    ''' for EmpresaContab, EmpresaPagamento, EmpresaProc and CodProvDesc.
    ''' </summary>
    Public Overridable Property EmpresaLot As System.Int16
        Get
            ' EmpresaLot is second in the insert order. AddNew(info) and GetInfoData copy it
            ' without a null test, unlike the three other Empresa columns, which they copy only
            ' when not null.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaLot, "EmpresaLot"))
        End Get
        Set
            ' Because the property is Int16, callers must convert before assigning. Text input
            ' goes through s_EmpresaLot and SetShortAsString instead.
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaLot, "EmpresaLot"), value)
        End Set
    End Property

    ''' <summary>
    ''' Third in the insert order. AddNew(info) writes EmpresaContab only when the info's column is
    ''' not null and otherwise sets the row's column null. GetInfoData copies it only when the row's
    ''' column is not null.
    ''' </summary>
    Public Overridable Property EmpresaContab As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaContab, "EmpresaContab"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaContab, "EmpresaContab"), value)
        End Set
    End Property

    ''' <summary>
    ''' Fourth in the insert order, with the same SmallInt parameter and the same null handling as
    ''' EmpresaContab in AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property EmpresaPagamento As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaPagamento, "EmpresaPagamento"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaPagamento, "EmpresaPagamento"), value)
        End Set
    End Property

    ''' <summary>
    ''' Fifth in the insert order and the last of the Int16 Empresa columns. It is null-tested in
    ''' both copy directions, like EmpresaContab and EmpresaPagamento.
    ''' </summary>
    Public Overridable Property EmpresaProc As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaProc, "EmpresaProc"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaProc, "EmpresaProc"), value)
        End Set
    End Property

    ''' <summary>
    ''' ObraLot is sixth in the insert order and one of the four columns ValidaDadosNotNull
    ''' requires. Its parameter is VarChar with size 5, its column list entry is [ObraLot], and it
    ''' binds to the sixth marker.
    ''' </summary>
    Public Overridable Property ObraLot As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraLot, "ObraLot"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObraLot, "ObraLot"), value)
        End Set
    End Property

    ''' <summary>
    ''' Seventh in the insert order and VarChar with size 5 like ObraLot, but not required.
    ''' AddNew(info) sets it null when the info's ObraContab is null.
    ''' </summary>
    Public Overridable Property ObraContab As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraContab, "ObraContab"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObraContab, "ObraContab"), value)
        End Set
    End Property

    ''' <summary>
    ''' Eighth in the insert order, with the same type, size and null handling as ObraContab.
    ''' </summary>
    Public Overridable Property ObraPagamento As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraPagamento, "ObraPagamento"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObraPagamento, "ObraPagamento"), value)
        End Set
    End Property

    ''' <summary>
    ''' Ninth in the insert order and the last of the four Obra columns, all of which share the
    ''' VarChar size 5 parameter.
    ''' </summary>
    Public Overridable Property ObraProc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc, "ObraProc"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObraProc, "ObraProc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Tenth in the insert order and bound through a DateTime parameter. DataFolha is required, and
    ''' AddNew(info) and GetInfoData copy it with no null test.
    ''' </summary>
    Public Overridable Property DataFolha As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFolha, "DataFolha"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFolha, "DataFolha"), value)
        End Set
    End Property

    ''' <summary>
    ''' Eleventh in the insert order, with a VarChar size 22 parameter. ValidaDadosNotNull requires
    ''' it and counts only Nothing as missing.
    ''' </summary>
    Public Overridable Property TipoFolha As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoFolha, "TipoFolha"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.TipoFolha, "TipoFolha"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double, matching the adDouble parameter used for Valor and Valor_Pag.
    ''' </summary>
    Public Overridable Property Valor As System.Double
        Get
            ' Valor is twelfth in the insert order. AddNew(info) and GetInfoData both copy it
            ' directly, so an info from GetInfoData always carries the Double read from this
            ' property.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor, "Valor"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor, "Valor"), value)
        End Set
    End Property

    Public Overridable Property Valor_Pag As System.Double
        Get
            ' Thirteenth in the insert order, built with the same adDouble parameter and the same
            ' size values 18 and 6 as Valor.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Pag, "Valor_Pag"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Pag, "Valor_Pag"), value)
        End Set
    End Property

    Public Overridable Property CAP As System.String
        Get
            ' CAP is fourteenth in the insert order and VarChar with size 30. AddNew(info) and
            ' GetInfoData copy it only when it is not null.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CAP, "CAP"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CAP, "CAP"), value)
        End Set
    End Property

    Public Overridable Property Tipo_PD As System.String
        Get
            ' Fifteenth in the insert order. Its parameter is Char with size 30, the same size as
            ' CAP but a different SQL type.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean, matching the Bit parameter. The same holds for ContabilizaPagadora_CapEmp.
    ''' </summary>
    Public Overridable Property Retencao_PD As System.Boolean
        Get
            ' Retencao_PD is sixteenth in the insert order and null-tested in both copy
            ' directions. ContabilizaPagadora_CapEmp, the other Boolean, is copied directly.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"), value)
        End Set
    End Property

    Public Overridable Property CodProvDesc As System.Int16
        Get
            ' CodProvDesc is seventeenth in the insert order and the only Int16 column outside the
            ' Empresa group. It is null-tested in both copy directions.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodProvDesc, "CodProvDesc"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.CodProvDesc, "CodProvDesc"), value)
        End Set
    End Property

    Public Overridable Property NumProc As System.Int32
        Get
            ' NumProc is eighteenth in the insert order. Unlike Liquido, this Int32 column is
            ' copied in AddNew(info) and GetInfoData only when it is not null.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc, "NumProc"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc, "NumProc"), value)
        End Set
    End Property

    Public Overridable Property Cod_pes As System.Int32
        Get
            ' Cod_pes is nineteenth in the insert order. AddNew(info) and GetInfoData copy it
            ' directly, with no null test.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"), value)
        End Set
    End Property

    Public Overridable Property Nome_pes As System.String
        Get
            ' Nome_pes is twentieth in the insert order and has the widest text parameter, VarChar
            ' 150. It is null-tested in both copy directions.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"), value)
        End Set
    End Property

    Public Overridable Property Reintegrado As System.Int32
        Get
            ' Reintegrado is an Int32, not a Boolean, and maps to an Int parameter. It is
            ' twenty-first in the insert order and copied without a null test.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Reintegrado, "Reintegrado"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Reintegrado, "Reintegrado"), value)
        End Set
    End Property

    Public Overridable Property Tipo As System.String
        Get
            ' Tipo is twenty-second in the insert order, VarChar with size 12, and the last of the
            ' four required columns that ValidaDadosNotNull checks.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo, "Tipo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Tipo, "Tipo"), value)
        End Set
    End Property

    Public Overridable Property Ord As System.Int32
        Get
            ' Ord is twenty-third in the insert order and copied directly in both directions.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Ord, "Ord"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Ord, "Ord"), value)
        End Set
    End Property

    Public Overridable Property DescCap As System.String
        Get
            ' DescCap is twenty-fourth in the insert order, with a VarChar 50 parameter.
            ' AddNew(info) and GetInfoData copy it only when it is not null.
            Return MyBase.GetString(MyBase.GetField(Me.fields.DescCap, "DescCap"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.DescCap, "DescCap"), value)
        End Set
    End Property

    Public Overridable Property DataPgto As System.DateTime
        Get
            ' DataPgto is twenty-fifth in the insert order. Unlike DataFolha, this date is not
            ' required and is null-tested in both copy directions.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPgto, "DataPgto"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPgto, "DataPgto"), value)
        End Set
    End Property

    Public Overridable Property NumCapRH As System.Int32
        Get
            ' NumCapRH is twenty-sixth in the insert order and copied directly, like NumResFer
            ' after it.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH, "NumCapRH"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH, "NumCapRH"), value)
        End Set
    End Property

    Public Overridable Property NumResFer As System.Int32
        Get
            ' NumResFer is twenty-seventh in the insert order and copied without a null test.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumResFer, "NumResFer"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumResFer, "NumResFer"), value)
        End Set
    End Property

    Public Overridable Property DataAnoAqFerias As System.DateTime
        Get
            ' DataAnoAqFerias is twenty-eighth in the insert order and uses the DateTime
            ' parameter. It is copied only when it is not null.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAnoAqFerias, "DataAnoAqFerias"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAnoAqFerias, "DataAnoAqFerias"), value)
        End Set
    End Property

    Public Overridable Property DataRetorno As System.DateTime
        Get
            ' DataRetorno is twenty-ninth in the insert order, with the same DateTime parameter
            ' and null handling as DataAnoAqFerias.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRetorno, "DataRetorno"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRetorno, "DataRetorno"), value)
        End Set
    End Property

    Public Overridable Property NumReintegracao As System.Int32
        Get
            ' NumReintegracao is thirtieth in the insert order. Unlike Reintegrado, this Int32
            ' column is copied only when it is not null.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumReintegracao, "NumReintegracao"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumReintegracao, "NumReintegracao"), value)
        End Set
    End Property

    Public Overridable Property DataRescisao As System.DateTime
        Get
            ' DataRescisao is thirty-first in the insert order and the last of the five DateTime
            ' columns. It is null-tested in both copy directions.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRescisao, "DataRescisao"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRescisao, "DataRescisao"), value)
        End Set
    End Property

    Public Overridable Property ContabilizaPagadora_CapEmp As System.Boolean
        Get
            ' ContabilizaPagadora_CapEmp is thirty-second in the insert order. Unlike Retencao_PD,
            ' it is copied directly with no null test.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"), value)
        End Set
    End Property

    Public Overridable Property Tipo_RatRes As System.Int32
        Get
            ' Tipo_RatRes is thirty-third in the insert order and copied only when it is not null.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Tipo_RatRes, "Tipo_RatRes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Tipo_RatRes, "Tipo_RatRes"), value)
        End Set
    End Property

    Public Overridable Property Complementar_Res As System.Int32
        Get
            ' Complementar_Res is the thirty-fourth and last parameter, so once the trailing comma
            ' is dropped its bracketed name ends the insert column list. It is null-tested in both
            ' copy directions.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Complementar_Res, "Complementar_Res"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Complementar_Res, "Complementar_Res"), value)
        End Set
    End Property


    ''' <summary>
    ''' String form of Liquido. A null column reads as "", and writing "" stores null. Text
    ''' conversion in both directions is done by the base class.
    ''' </summary>
    Public Overridable Property s_Liquido As System.String
        Get
            ' The null test uses the column name alone and runs before GetField, so a null column
            ' is never passed to the integer-to-text conversion.
            If MyBase.IsColumnNull("Liquido") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Liquido, "Liquido"))
            End If
        End Get
        Set
            ' Only the exact empty string means null. A string of spaces is not equal to
            ' String.Empty and goes to the conversion instead.
            If String.Empty = value Then
                ' Clearing goes straight to the base class and skips the Liquido setter. A
                ' subclass override of Liquido therefore sees non-empty text arriving through this
                ' property but not this null path.
                MyBase.SetColumnNull("Liquido")
            Else
                ' Non-empty text is converted and then written through the typed property, so the
                ' string and typed paths end in the same field.
                Me.Liquido = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaLot As System.String
        Get
            ' Same order as s_Liquido: the null test comes first. With EmpresaLot null, this
            ' getter returns "" without calling GetShortAsString.
            If MyBase.IsColumnNull("EmpresaLot") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaLot, "EmpresaLot"))
            End If
        End Get
        Set
            ' In Visual Basic a Nothing string compares equal to String.Empty with =, so assigning
            ' Nothing also takes this branch and clears the column.
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpresaLot")
            Else
                ' Example: assigning "7" writes whatever SetShortAsString returns for "7" through
                ' the EmpresaLot setter. AddNew(info) always gives EmpresaLot a value, so
                ' assigning "" here is one way to make that column null.
                Me.EmpresaLot = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaContab As System.String
        Get
            ' Writing "" and then reading gives "" back, because the null column that "" produces
            ' is the case this getter maps to String.Empty.
            If MyBase.IsColumnNull("EmpresaContab") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaContab, "EmpresaContab"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpresaContab")
            Else
                ' Non-empty text reaches EmpresaContab only after SetShortAsString has turned it
                ' into an Int16.
                Me.EmpresaContab = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaPagamento As System.String
        Get
            ' Same pattern for EmpresaPagamento: the null test first, then the short-to-text
            ' conversion.
            If MyBase.IsColumnNull("EmpresaPagamento") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaPagamento, "EmpresaPagamento"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpresaPagamento")
            Else
                ' The converted Int16 is assigned through Me.EmpresaPagamento, so an overriding
                ' setter in a subclass also handles values that arrive as text.
                Me.EmpresaPagamento = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaProc As System.String
        Get
            ' Same pattern for EmpresaProc, the last of the Empresa text properties.
            If MyBase.IsColumnNull("EmpresaProc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaProc, "EmpresaProc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpresaProc")
            Else
                Me.EmpresaProc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns such as ObraLot, writing "" stores null rather than an empty string, and a
    ''' null reads back as "". An empty text value therefore never reaches the column through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_ObraLot As System.String
        Get
            ' ObraLot is required only when an info object passes through ValidaDadosNotNull.
            ' Nothing in this property stops a caller from clearing it with "".
            If MyBase.IsColumnNull("ObraLot") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraLot, "ObraLot"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("ObraLot")
            Else
                ' SetStringAsString takes the text, and its result is assigned through ObraLot, so
                ' text writes and typed writes share one setter.
                Me.ObraLot = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraContab As System.String
        Get
            ' A null ObraContab set here is later skipped by GetInfoData, so the info it returns
            ' keeps its default ObraContab.
            If MyBase.IsColumnNull("ObraContab") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraContab, "ObraContab"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("ObraContab")
            Else
                Me.ObraContab = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraPagamento As System.String
        Get
            ' Same pattern for ObraPagamento.
            If MyBase.IsColumnNull("ObraPagamento") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraPagamento, "ObraPagamento"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("ObraPagamento")
            Else
                Me.ObraPagamento = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraProc As System.String
        Get
            ' Same pattern for ObraProc, the last Obra column.
            If MyBase.IsColumnNull("ObraProc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc, "ObraProc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("ObraProc")
            Else
                Me.ObraProc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. Passing "" clears the column instead of
    ''' converting.
    ''' </summary>
    Public Overridable Property s_DataFolha As System.String
        Get
            ' Reading and writing use the base pair GetDateTimeAsString and SetDateTimeAsString,
            ' so the base class, not this one, sets the text format produced on read and accepted
            ' on write.
            If MyBase.IsColumnNull("DataFolha") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFolha, "DataFolha"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataFolha")
            Else
                Me.DataFolha = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoFolha As System.String
        Get
            ' TipoFolha is required for info objects, yet "" here clears it, because this property
            ' makes no required-column check.
            If MyBase.IsColumnNull("TipoFolha") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoFolha, "TipoFolha"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoFolha")
            Else
                Me.TipoFolha = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Valor text is converted by SetDoubleAsString. Passing "" stores null and not zero.
    ''' </summary>
    Public Overridable Property s_Valor As System.String
        Get
            ' A null Valor reads as "", while a Valor of zero reads as the converted text of zero,
            ' so the two cases stay distinguishable.
            If MyBase.IsColumnNull("Valor") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor, "Valor"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Valor")
            Else
                ' Only non-empty text is converted, so SetDoubleAsString never receives "" or
                ' Nothing from this property.
                Me.Valor = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_Pag As System.String
        Get
            ' Same pattern as s_Valor, for Valor_Pag.
            If MyBase.IsColumnNull("Valor_Pag") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_Pag, "Valor_Pag"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Valor_Pag")
            Else
                Me.Valor_Pag = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAP As System.String
        Get
            ' Same pattern for CAP.
            If MyBase.IsColumnNull("CAP") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CAP, "CAP"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("CAP")
            Else
                Me.CAP = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_PD As System.String
        Get
            ' The text reaches Tipo_PD through SetStringAsString. This class adds no padding or
            ' trimming for the fixed-length Char parameter.
            If MyBase.IsColumnNull("Tipo_PD") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Tipo_PD")
            Else
                Me.Tipo_PD = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text is converted by SetBooleanAsString. Passing "" stores null rather than False.
    ''' </summary>
    Public Overridable Property s_Retencao_PD As System.String
        Get
            ' Retencao_PD is read as text through GetBooleanAsString only when it is not null.
            If MyBase.IsColumnNull("Retencao_PD") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Retencao_PD")
            Else
                ' SetBooleanAsString decides which texts mean True and which mean False. This
                ' property only routes non-empty text to it.
                Me.Retencao_PD = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CodProvDesc text must convert to an Int16 value, the same range as the typed property.
    ''' </summary>
    Public Overridable Property s_CodProvDesc As System.String
        Get
            ' Same pattern for CodProvDesc, converted as a short like the Empresa columns.
            If MyBase.IsColumnNull("CodProvDesc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodProvDesc, "CodProvDesc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("CodProvDesc")
            Else
                Me.CodProvDesc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc As System.String
        Get
            ' Same pattern for NumProc, an Int32 converted by GetIntegerAsString and
            ' SetIntegerAsString.
            If MyBase.IsColumnNull("NumProc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc, "NumProc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("NumProc")
            Else
                Me.NumProc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cod_pes As System.String
        Get
            ' Same pattern for Cod_pes.
            If MyBase.IsColumnNull("Cod_pes") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Cod_pes")
            Else
                Me.Cod_pes = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_pes As System.String
        Get
            ' Same pattern for Nome_pes, the longest text column.
            If MyBase.IsColumnNull("Nome_pes") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Nome_pes")
            Else
                Me.Nome_pes = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Reintegrado As System.String
        Get
            ' Same pattern for Reintegrado, which converts as an integer, not as a Boolean.
            If MyBase.IsColumnNull("Reintegrado") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Reintegrado, "Reintegrado"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Reintegrado")
            Else
                Me.Reintegrado = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo As System.String
        Get
            ' Same pattern for Tipo, which info objects must supply but which "" can clear here.
            If MyBase.IsColumnNull("Tipo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo, "Tipo"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Tipo")
            Else
                Me.Tipo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ord As System.String
        Get
            ' Same pattern for Ord.
            If MyBase.IsColumnNull("Ord") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Ord, "Ord"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Ord")
            Else
                Me.Ord = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescCap As System.String
        Get
            ' Same pattern for DescCap.
            If MyBase.IsColumnNull("DescCap") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescCap, "DescCap"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DescCap")
            Else
                Me.DescCap = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataPgto As System.String
        Get
            ' Same pattern for DataPgto, through the date conversion pair.
            If MyBase.IsColumnNull("DataPgto") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataPgto, "DataPgto"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataPgto")
            Else
                Me.DataPgto = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCapRH As System.String
        Get
            ' Same pattern for NumCapRH.
            If MyBase.IsColumnNull("NumCapRH") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH, "NumCapRH"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("NumCapRH")
            Else
                Me.NumCapRH = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumResFer As System.String
        Get
            ' Same pattern for NumResFer.
            If MyBase.IsColumnNull("NumResFer") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumResFer, "NumResFer"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("NumResFer")
            Else
                Me.NumResFer = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAnoAqFerias As System.String
        Get
            ' Same pattern for DataAnoAqFerias, through the date conversion pair.
            If MyBase.IsColumnNull("DataAnoAqFerias") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAnoAqFerias, "DataAnoAqFerias"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataAnoAqFerias")
            Else
                Me.DataAnoAqFerias = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRetorno As System.String
        Get
            ' Same pattern for DataRetorno.
            If MyBase.IsColumnNull("DataRetorno") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRetorno, "DataRetorno"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataRetorno")
            Else
                Me.DataRetorno = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumReintegracao As System.String
        Get
            ' Same pattern for NumReintegracao.
            If MyBase.IsColumnNull("NumReintegracao") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumReintegracao, "NumReintegracao"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("NumReintegracao")
            Else
                Me.NumReintegracao = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRescisao As System.String
        Get
            ' Same pattern for DataRescisao.
            If MyBase.IsColumnNull("DataRescisao") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRescisao, "DataRescisao"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataRescisao")
            Else
                Me.DataRescisao = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContabilizaPagadora_CapEmp As System.String
        Get
            ' Same pattern for ContabilizaPagadora_CapEmp, through the Boolean conversion pair.
            If MyBase.IsColumnNull("ContabilizaPagadora_CapEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("ContabilizaPagadora_CapEmp")
            Else
                Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_RatRes As System.String
        Get
            ' Same pattern for Tipo_RatRes.
            If MyBase.IsColumnNull("Tipo_RatRes") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Tipo_RatRes, "Tipo_RatRes"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Tipo_RatRes")
            Else
                Me.Tipo_RatRes = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Complementar_Res As System.String
        Get
            ' Same pattern for Complementar_Res, the last column.
            If MyBase.IsColumnNull("Complementar_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Complementar_Res, "Complementar_Res"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Complementar_Res")
            Else
                Me.Complementar_Res = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    Dim _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first use and kept for the life of the entity, so registered conditions persist
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' The clause receives Me, so every parameter it registers goes to this entity's Query
            ' under this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
       
            Return _whereClause
        End Get
    End Property

    Dim _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first use and kept for the life of the entity, so registered aggregates persist
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' The aggregate clause also receives Me and registers with this entity's Query, but
            ' passes no QuerySource.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
       
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the insert for the current row from the parameter list alone. To add a column to the
    ''' insert, add it both to Parameters and to CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new Command is built on every call, so parameters appended for one insert are not
        ' present in the next.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' sFields collects the bracketed column names and sParam the markers. Both get one entry
        ' per parameter.
        Dim sFields As New System.Text.StringBuilder()
        Dim sParam As New System.Text.StringBuilder()
        ' adCmdText marks CommandText as a SQL statement to send as written.
        cmd.CommandType =  UAUADODB.CommandTypeEnum.adCmdText
        ' The loop below iterates cmd.Parameters, so this call must run first; before it the
        ' collection is empty.
        Me.CreateParameters(cmd)

		' Example with only the first two parameters: after two passes sFields holds
		' "[Liquido],[EmpresaLot]," and sParam holds "?,?,".
		For Each o As UAUADODB.Parameter In cmd.Parameters
            ' The column name is the parameter name with "@" removed, so "@ObraLot" becomes
            ' [ObraLot]. Every parameter name must therefore be "@" followed by the exact view
            ' column name, or the insert writes to a different column.
            sFields.Append("[" & o.Name.Replace("@", "") & "]")
            ' A comma follows every name, the last one included. The Format call below removes
            ' that final comma.
            sFields.Append(",")

            ' Markers are positional, so the n-th "?" binds to the n-th parameter in
            ' cmd.Parameters. Names and markers are written in the same pass so the two lists
            ' always have the same length and order.
            sParam.Append("?")
            ' The marker list gets the same trailing comma, which is also removed below.
            sParam.Append(",")
        Next
        
        ' Builds one statement with a bracketed column list and one positional "?" per parameter.
        ' With the 34 parameters from CreateParameters this gives "INSERT INTO
        ' [VwContab_AdiantamentoLiquido] ([Liquido],[EmpresaLot],...,[Complementar_Res]) VALUES
        ' (?,?,...,?)", with 34 names and 34 markers. ToString(0, Length - 1) drops the trailing
        ' comma. It needs at least one parameter, because an empty builder would ask for a length
        ' of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sFields.ToString(0, sFields.Length - 1), sParam.ToString(0, sParam.Length - 1))

        ' No connection is assigned in this method. The command leaves with only its text, type
        ' and parameters.
        Return cmd

    End Function

    ''' <summary>
    ''' The base class builds the update text from this same parameter collection, so it sees
    ''' exactly the columns and order that CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' A new Command per call, as in GetInsertCommand.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType =  UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters must run before GetSQLUpdate. The update text is built from
        ' cmd.Parameters, and the collection is empty until this call appends the columns.
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' The delete binds no column parameters. Its WHERE text comes from the base class primary-key
    ''' clause.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sFields As New System.Text.StringBuilder()
        ' CreateParameters is not called here, so CriaDeclaracaoParametros receives a command to
        ' which this class has appended no parameters.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' adCmdText again: the declarations and the DELETE go out together as one text.
        cmd.CommandType =  UAUADODB.CommandTypeEnum.adCmdText
        ' The parameter declaration text is written first and the DELETE is appended after it, so
        ' both go out as one command text with the declarations in front.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The target is QuerySource, the same view name that the constructor sets and that LoadAll
        ' and the insert use.
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey()
        
        ' The WHERE text of the returned command comes entirely from GetWherePrimaryKey. This
        ' class adds no condition of its own.
        Return cmd

    End Function


    ''' <summary>
    ''' Cria e Adiciona os parâmetros na Collection de Parametros do Command
    ''' passado como parâmetro.
    ''' </summary>
    ''' <param name="cmd">Command: Comando DAL: </param>
    Private Sub CreateParameters(cmd As UAUADODB.Command) 
        ' The append order here is the column order of the insert and the binding order of its "?"
        ' markers. Any code that reads these parameters by position depends on this order. All 34
        ' view columns are appended, including the nullable ones.
        cmd.Parameters.Append(Parameters.Liquido)
        ' Position 2: EmpresaLot. The three other Empresa columns follow at positions 3 to 5.
        cmd.Parameters.Append(Parameters.EmpresaLot)
        cmd.Parameters.Append(Parameters.EmpresaContab)
        cmd.Parameters.Append(Parameters.EmpresaPagamento)
        cmd.Parameters.Append(Parameters.EmpresaProc)
        ' Position 6: ObraLot, the first of the four VarChar 5 columns at positions 6 to 9.
        cmd.Parameters.Append(Parameters.ObraLot)
        cmd.Parameters.Append(Parameters.ObraContab)
        cmd.Parameters.Append(Parameters.ObraPagamento)
        cmd.Parameters.Append(Parameters.ObraProc)
        ' Position 10: DataFolha, the first DateTime column.
        cmd.Parameters.Append(Parameters.DataFolha)
        cmd.Parameters.Append(Parameters.TipoFolha)
        ' Positions 12 and 13: Valor and Valor_Pag, the two adDouble parameters.
        cmd.Parameters.Append(Parameters.Valor)
        cmd.Parameters.Append(Parameters.Valor_Pag)
        cmd.Parameters.Append(Parameters.CAP)
        cmd.Parameters.Append(Parameters.Tipo_PD)
        ' Position 16: Retencao_PD, one of the two Bit parameters. The other is at position 32.
        cmd.Parameters.Append(Parameters.Retencao_PD)
        cmd.Parameters.Append(Parameters.CodProvDesc)
        cmd.Parameters.Append(Parameters.NumProc)
        cmd.Parameters.Append(Parameters.Cod_pes)
        ' Position 20: Nome_pes.
        cmd.Parameters.Append(Parameters.Nome_pes)
        cmd.Parameters.Append(Parameters.Reintegrado)
        ' Position 22: Tipo, the last of the four required columns in this order.
        cmd.Parameters.Append(Parameters.Tipo)
        cmd.Parameters.Append(Parameters.Ord)
        cmd.Parameters.Append(Parameters.DescCap)
        ' Position 25: DataPgto. Positions 28, 29 and 31 hold the other optional DateTime columns.
        cmd.Parameters.Append(Parameters.DataPgto)
        cmd.Parameters.Append(Parameters.NumCapRH)
        cmd.Parameters.Append(Parameters.NumResFer)
        cmd.Parameters.Append(Parameters.DataAnoAqFerias)
        cmd.Parameters.Append(Parameters.DataRetorno)
        cmd.Parameters.Append(Parameters.NumReintegracao)
        cmd.Parameters.Append(Parameters.DataRescisao)
        cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)
        cmd.Parameters.Append(Parameters.Tipo_RatRes)
        ' Position 34, the last: Complementar_Res. A column appended after it adds one entry to
        ' the insert column list and one marker.
        cmd.Parameters.Append(Parameters.Complementar_Res)

    End Sub

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward one row at a
	''' time, so the cost grows with Index. Example: with 5 rows, Index 2 rewinds, makes two moves
	''' and ends on the third row.
	''' </summary>
	Public Overloads Sub [Item](Index As Integer)
		' An Index at or beyond RowCount makes RowCount - 1 moves from the first row and leaves
		' the cursor on the last row, with no error. With 5 rows, Index 5 and Index 7 both make
		' 4 moves.
		If Index >= MyBase.RowCount Then
			' With zero rows, any Index of 0 or more lands here. Rewind runs and the loop goes
			' from 0 to -2, so no move is made.
			MyBase.Rewind()

			' The bound RowCount - 2 gives RowCount - 1 moves, so the cursor stops on the last row
			' rather than past it.
			For j As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next

			' Return skips the general path below, which would rewind again.
			Return
		End If

		' Zero and negative indexes land on the first row.
		If Index <= 0 Then
			' Example: Index -3 with 5 rows rewinds and stays on the first row.
			MyBase.Rewind()
			Return
		End If

		' Only an Index from 1 to RowCount - 1 reaches this point.
		MyBase.Rewind()

		' The upper bound Index - 1 gives exactly Index moves. Index 1 makes one move and lands on
		' the second row.
		For j As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

    
    ''' <summary>
    ''' The single validation entry point. AddNew, Insert and Alter call it before any row or
    ''' database change, so a failure leaves the recordset as it was.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo)
        ' If the info argument is Nothing, the first property read inside ValidaDadosNotNull
        ' raises a NullReferenceException, which is rethrown here like any other exception.
        Try
        	'Valida se existem colunas obrigatórias sem valor. 
        	ValidaDadosNotNull(objVwContab_AdiantamentoLiquidoInfo)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' catch ExceptionValoresInvalidos itself and not a wrapper.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required column before throwing, so one exception reports
    ''' all of them instead of only the first. The required columns here are ObraLot, DataFolha,
    ''' TipoFolha and Tipo.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo)
        ' MsgExclusive stays empty only when all four checks pass, and that empty value is what
        ' lets the method return without throwing.
        Dim MsgExclusive As String = ""

        ' The Catch below rethrows everything, including the ExceptionValoresInvalidos raised
        ' inside this Try.
        Try

            ' For the text columns only Nothing counts as missing. An empty string passes this
            ' check.
            If objVwContab_AdiantamentoLiquidoInfo.ObraLot		 Is Nothing Then
                ' Example: when only ObraLot is Nothing, the list is "ObraLot,".
                MsgExclusive += "ObraLot,"
            End If
            ' DataFolha is a DateTime value and can never be Nothing, so it is compared with a
            ' fixed value instead of being tested with Is Nothing.
            If objVwContab_AdiantamentoLiquidoInfo.DataFolha		 = "#12:00:00 AM#"	Then
                ' The checks always run in this fixed order, so missing names are listed as
                ' ObraLot, DataFolha, TipoFolha, Tipo, whatever order the caller set the values
                ' in.
                MsgExclusive += "DataFolha,"
            End If
            If objVwContab_AdiantamentoLiquidoInfo.TipoFolha		 Is Nothing Then
                ' TipoFolha uses the same Nothing test as ObraLot.
                MsgExclusive += "TipoFolha,"
            End If
            If objVwContab_AdiantamentoLiquidoInfo.Tipo		 Is Nothing Then
                ' Example: when all four checks are true, the list is
                ' "ObraLot,DataFolha,TipoFolha,Tipo,".
                MsgExclusive += "Tipo,"
            End If

            ' Each name keeps its trailing comma, so missing ObraLot and Tipo gives
            ' "ObraLot,Tipo,". The first argument of the exception is passed empty, and the list
            ' goes in the second.
            If Not MsgExclusive = "" Then Throw New ExceptionValoresInvalidos("", MsgExclusive)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts an info object into the recordset. When a loaded row has the same primary key, that row
    ''' is overwritten; otherwise a new row is added. Validation runs before either, so a rejected
    ''' object adds and changes no row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo)

        Try
            Call ValidaDados(objVwContab_AdiantamentoLiquidoInfo)

            ' With no rows loaded, the key lookup is skipped and a new row is always added.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey receives the whole info object. The base class decides which of
                ' its values form the key.
                MyBase.FindByPrimaryKey(objVwContab_AdiantamentoLiquidoInfo)

                ' EOF after the lookup means no row matched the key. When one matched, the cursor
                ' stays on it and the assignments below replace its values, so a duplicate key
                ' updates the existing row instead of adding a second one.
                If Me.DefaultView.EOF Then
                    ' A row is added only when no row matched, so each call adds at most one row.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Every assignment from here on writes to the row under the cursor. The lookup or
            ' AddNew above must therefore come first, or values land on whatever row was current
            ' before.
            Me.Liquido = objVwContab_AdiantamentoLiquidoInfo.Liquido
            ' EmpresaLot, like Liquido, is assigned with no null test, so the row always receives
            ' the info's Int16 value.
            Me.EmpresaLot = objVwContab_AdiantamentoLiquidoInfo.EmpresaLot
            ' Nullable columns are copied through IsColumnNull so that a null in the info object
            ' stays null here instead of turning into the type default. Liquido, EmpresaLot,
            ' ObraLot, DataFolha, TipoFolha, Valor, Valor_Pag, Cod_pes, Reintegrado, Tipo, Ord,
            ' NumCapRH, NumResFer and ContabilizaPagadora_CapEmp are copied without this test.
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().EmpresaContab) Then
                ' The null test and SetColumnNull take the column name from the info's
                ' ColumnNames(), while GetInfoData uses literal names. Both must name the same
                ' column for values to copy back and forth consistently.
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().EmpresaContab)
            Else
                Me.EmpresaContab = objVwContab_AdiantamentoLiquidoInfo.EmpresaContab
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().EmpresaPagamento) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().EmpresaPagamento)
            Else
                Me.EmpresaPagamento = objVwContab_AdiantamentoLiquidoInfo.EmpresaPagamento
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().EmpresaProc) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().EmpresaProc)
            Else
                Me.EmpresaProc = objVwContab_AdiantamentoLiquidoInfo.EmpresaProc
            End If
            ' ObraLot has already passed the Nothing check in ValidaDadosNotNull, so it is copied
            ' without a null test.
            Me.ObraLot = objVwContab_AdiantamentoLiquidoInfo.ObraLot
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().ObraContab) Then
                ' ObraContab, ObraPagamento and ObraProc follow the same test-then-copy pattern as
                ' the Empresa columns above.
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().ObraContab)
            Else
                Me.ObraContab = objVwContab_AdiantamentoLiquidoInfo.ObraContab
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().ObraPagamento) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().ObraPagamento)
            Else
                Me.ObraPagamento = objVwContab_AdiantamentoLiquidoInfo.ObraPagamento
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().ObraProc) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().ObraProc)
            Else
                Me.ObraProc = objVwContab_AdiantamentoLiquidoInfo.ObraProc
            End If
            ' DataFolha and TipoFolha, like Tipo further down, are required by ValidaDadosNotNull
            ' and are copied directly.
            Me.DataFolha = objVwContab_AdiantamentoLiquidoInfo.DataFolha
            Me.TipoFolha = objVwContab_AdiantamentoLiquidoInfo.TipoFolha
            ' Valor and Valor_Pag are assigned directly, with no IsColumnNull test on the info.
            Me.Valor = objVwContab_AdiantamentoLiquidoInfo.Valor
            Me.Valor_Pag = objVwContab_AdiantamentoLiquidoInfo.Valor_Pag
            ' CAP, Tipo_PD, Retencao_PD, CodProvDesc and NumProc are each null-tested in turn.
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().CAP) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().CAP)
            Else
                Me.CAP = objVwContab_AdiantamentoLiquidoInfo.CAP
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Tipo_PD) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Tipo_PD)
            Else
                Me.Tipo_PD = objVwContab_AdiantamentoLiquidoInfo.Tipo_PD
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Retencao_PD) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Retencao_PD)
            Else
                Me.Retencao_PD = objVwContab_AdiantamentoLiquidoInfo.Retencao_PD
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().CodProvDesc) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().CodProvDesc)
            Else
                Me.CodProvDesc = objVwContab_AdiantamentoLiquidoInfo.CodProvDesc
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().NumProc) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().NumProc)
            Else
                Me.NumProc = objVwContab_AdiantamentoLiquidoInfo.NumProc
            End If
            ' Cod_pes is copied directly between the null-tested NumProc and Nome_pes.
            Me.Cod_pes = objVwContab_AdiantamentoLiquidoInfo.Cod_pes
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Nome_pes) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Nome_pes)
            Else
                Me.Nome_pes = objVwContab_AdiantamentoLiquidoInfo.Nome_pes
            End If
            ' Reintegrado, Tipo and Ord are three direct copies in a row. Tipo has already passed
            ' the Nothing check.
            Me.Reintegrado = objVwContab_AdiantamentoLiquidoInfo.Reintegrado
            Me.Tipo = objVwContab_AdiantamentoLiquidoInfo.Tipo
            Me.Ord = objVwContab_AdiantamentoLiquidoInfo.Ord
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DescCap) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DescCap)
            Else
                Me.DescCap = objVwContab_AdiantamentoLiquidoInfo.DescCap
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataPgto) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataPgto)
            Else
                Me.DataPgto = objVwContab_AdiantamentoLiquidoInfo.DataPgto
            End If
            ' NumCapRH and NumResFer are direct copies.
            Me.NumCapRH = objVwContab_AdiantamentoLiquidoInfo.NumCapRH
            Me.NumResFer = objVwContab_AdiantamentoLiquidoInfo.NumResFer
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataAnoAqFerias) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataAnoAqFerias)
            Else
                Me.DataAnoAqFerias = objVwContab_AdiantamentoLiquidoInfo.DataAnoAqFerias
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataRetorno) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataRetorno)
            Else
                Me.DataRetorno = objVwContab_AdiantamentoLiquidoInfo.DataRetorno
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().NumReintegracao) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().NumReintegracao)
            Else
                Me.NumReintegracao = objVwContab_AdiantamentoLiquidoInfo.NumReintegracao
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataRescisao) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().DataRescisao)
            Else
                Me.DataRescisao = objVwContab_AdiantamentoLiquidoInfo.DataRescisao
            End If
            ' ContabilizaPagadora_CapEmp is the last direct copy. The two columns after it are
            ' null-tested.
            Me.ContabilizaPagadora_CapEmp = objVwContab_AdiantamentoLiquidoInfo.ContabilizaPagadora_CapEmp
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Tipo_RatRes) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Tipo_RatRes)
            Else
                Me.Tipo_RatRes = objVwContab_AdiantamentoLiquidoInfo.Tipo_RatRes
            End If
            If objVwContab_AdiantamentoLiquidoInfo.IsColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Complementar_Res) Then
                MyBase.SetColumnNull(objVwContab_AdiantamentoLiquidoInfo.ColumnNames().Complementar_Res)
            Else
                Me.Complementar_Res = objVwContab_AdiantamentoLiquidoInfo.Complementar_Res
            End If

        Catch ex As Exception
            ' Any exception, whether from validation, the lookup or a setter, leaves through this
            ' rethrow. Values already assigned to the row before the failure are not undone here.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base insert. An invalid object throws ExceptionValoresInvalidos
    ''' and MyBase.Insert is never reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo)
        Try
            Call ValidaDados(objVwContab_AdiantamentoLiquidoInfo)

            ' The info object goes to the base Insert unchanged once it has passed the check.
            MyBase.Insert(objVwContab_AdiantamentoLiquidoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

	''' <summary>
	''' Same rule as Insert: validation failure stops the base update from being called.
	''' </summary>
	Public Sub Alter(objVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo)
        Try
            Call ValidaDados(objVwContab_AdiantamentoLiquidoInfo)

            ' The base Alter receives the same info object that was validated.
            MyBase.Alter(objVwContab_AdiantamentoLiquidoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes a snapshot of the current row (GetInfoData) to Delete(info).
    ''' </summary>
    Public Overloads Sub Delete()
        Try

            ' When there is no current row, GetInfoData returns an info with default values, and
            ' that object is what the overload below receives.
            Dim VwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo = GetInfoData()

            ' Me.Delete resolves to the info overload, so this path also removes the row from the
            ' loaded recordset.
            Me.Delete(VwContab_AdiantamentoLiquidoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base delete, the matching row is also removed from the loaded recordset so that it
    ''' no longer appears in memory.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo)

		Dim _VwContab_AdiantamentoLiquido As New VwContab_AdiantamentoLiquido()

        Try
            ' The base delete comes first. If it throws, the rethrow below skips the in-memory
            ' removal and the row stays loaded.
            MyBase.Delete(objVwContab_AdiantamentoLiquidoInfo)

            ' When no rows are loaded there is nothing to remove in memory, and position and
            ' filter are left alone.
            If MyBase.RowCount <> 0 Then
                ' The key lookup below moves the cursor, so the current position and filter are
                ' stored before it and restored at the end. The caller keeps its place in the
                ' recordset.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim oVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo = objVwContab_AdiantamentoLiquidoInfo
                ' The lookup receives the info passed to this method, whose key names the row.
                MyBase.FindByPrimaryKey(oVwContab_AdiantamentoLiquidoInfo)

                ' EOF after the lookup means no loaded row matched. The in-memory delete is then
                ' skipped, but the restore below still runs.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the row under the
                    ' cursor. No other pending row changes are touched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' This runs whether or not a row matched, so every stored position and filter is
                ' restored.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The recordset itself is left where it is.
    ''' </summary>
    Public Function GetInfoData() As VwContab_AdiantamentoLiquidoInfo
        ' A new info object is created on every call, so the result is detached from the recordset
        ' and from earlier results.
        Dim objVwContab_AdiantamentoLiquidoInfo As VwContab_AdiantamentoLiquidoInfo = New VwContab_AdiantamentoLiquidoInfo()
        ' The object is filled only when neither EOF nor BOF holds; an ADO recordset sets one of
        ' them when it has no current row. Otherwise an info object with default values is
        ' returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Non-nullable columns are copied without a null test, matching the direct copies in
            ' AddNew.
            objVwContab_AdiantamentoLiquidoInfo.Liquido = Me.Liquido
            ' Liquido and EmpresaLot are copied directly, as in AddNew(info).
            objVwContab_AdiantamentoLiquidoInfo.EmpresaLot = Me.EmpresaLot
            ' For a null column the info property keeps its default value.
            If Not MyBase.IsColumnNull("EmpresaContab") Then
                ' Example: with EmpresaContab null in the row, this assignment is skipped and the
                ' info's EmpresaContab keeps whatever default its class gives it.
                objVwContab_AdiantamentoLiquidoInfo.EmpresaContab = Me.EmpresaContab
            End If
            If Not MyBase.IsColumnNull("EmpresaPagamento") Then
                objVwContab_AdiantamentoLiquidoInfo.EmpresaPagamento = Me.EmpresaPagamento
            End If
            If Not MyBase.IsColumnNull("EmpresaProc") Then
                objVwContab_AdiantamentoLiquidoInfo.EmpresaProc = Me.EmpresaProc
            End If
            ' ObraLot is copied directly, whatever the column holds.
            objVwContab_AdiantamentoLiquidoInfo.ObraLot = Me.ObraLot
            If Not MyBase.IsColumnNull("ObraContab") Then
                objVwContab_AdiantamentoLiquidoInfo.ObraContab = Me.ObraContab
            End If
            If Not MyBase.IsColumnNull("ObraPagamento") Then
                objVwContab_AdiantamentoLiquidoInfo.ObraPagamento = Me.ObraPagamento
            End If
            If Not MyBase.IsColumnNull("ObraProc") Then
                objVwContab_AdiantamentoLiquidoInfo.ObraProc = Me.ObraProc
            End If
            ' DataFolha, TipoFolha, Valor and Valor_Pag are copied directly, matching
            ' AddNew(info).
            objVwContab_AdiantamentoLiquidoInfo.DataFolha = Me.DataFolha
            objVwContab_AdiantamentoLiquidoInfo.TipoFolha = Me.TipoFolha
            objVwContab_AdiantamentoLiquidoInfo.Valor = Me.Valor
            objVwContab_AdiantamentoLiquidoInfo.Valor_Pag = Me.Valor_Pag
            ' CAP through NumProc are each copied only when their column is not null.
            If Not MyBase.IsColumnNull("CAP") Then
                objVwContab_AdiantamentoLiquidoInfo.CAP = Me.CAP
            End If
            If Not MyBase.IsColumnNull("Tipo_PD") Then
                objVwContab_AdiantamentoLiquidoInfo.Tipo_PD = Me.Tipo_PD
            End If
            If Not MyBase.IsColumnNull("Retencao_PD") Then
                objVwContab_AdiantamentoLiquidoInfo.Retencao_PD = Me.Retencao_PD
            End If
            If Not MyBase.IsColumnNull("CodProvDesc") Then
                objVwContab_AdiantamentoLiquidoInfo.CodProvDesc = Me.CodProvDesc
            End If
            If Not MyBase.IsColumnNull("NumProc") Then
                objVwContab_AdiantamentoLiquidoInfo.NumProc = Me.NumProc
            End If
            ' Cod_pes is a direct copy.
            objVwContab_AdiantamentoLiquidoInfo.Cod_pes = Me.Cod_pes
            If Not MyBase.IsColumnNull("Nome_pes") Then
                objVwContab_AdiantamentoLiquidoInfo.Nome_pes = Me.Nome_pes
            End If
            ' Reintegrado, Tipo and Ord are direct copies.
            objVwContab_AdiantamentoLiquidoInfo.Reintegrado = Me.Reintegrado
            objVwContab_AdiantamentoLiquidoInfo.Tipo = Me.Tipo
            objVwContab_AdiantamentoLiquidoInfo.Ord = Me.Ord
            If Not MyBase.IsColumnNull("DescCap") Then
                objVwContab_AdiantamentoLiquidoInfo.DescCap = Me.DescCap
            End If
            If Not MyBase.IsColumnNull("DataPgto") Then
                objVwContab_AdiantamentoLiquidoInfo.DataPgto = Me.DataPgto
            End If
            ' NumCapRH and NumResFer are direct copies.
            objVwContab_AdiantamentoLiquidoInfo.NumCapRH = Me.NumCapRH
            objVwContab_AdiantamentoLiquidoInfo.NumResFer = Me.NumResFer
            If Not MyBase.IsColumnNull("DataAnoAqFerias") Then
                objVwContab_AdiantamentoLiquidoInfo.DataAnoAqFerias = Me.DataAnoAqFerias
            End If
            If Not MyBase.IsColumnNull("DataRetorno") Then
                objVwContab_AdiantamentoLiquidoInfo.DataRetorno = Me.DataRetorno
            End If
            If Not MyBase.IsColumnNull("NumReintegracao") Then
                objVwContab_AdiantamentoLiquidoInfo.NumReintegracao = Me.NumReintegracao
            End If
            If Not MyBase.IsColumnNull("DataRescisao") Then
                objVwContab_AdiantamentoLiquidoInfo.DataRescisao = Me.DataRescisao
            End If
            ' ContabilizaPagadora_CapEmp is a direct copy, matching AddNew(info).
            objVwContab_AdiantamentoLiquidoInfo.ContabilizaPagadora_CapEmp = Me.ContabilizaPagadora_CapEmp
            If Not MyBase.IsColumnNull("Tipo_RatRes") Then
                objVwContab_AdiantamentoLiquidoInfo.Tipo_RatRes = Me.Tipo_RatRes
            End If
            If Not MyBase.IsColumnNull("Complementar_Res") Then
                objVwContab_AdiantamentoLiquidoInfo.Complementar_Res = Me.Complementar_Res
            End If



        End If
        ' On an empty or exhausted recordset the object returned is the newly constructed one,
        ' with no property assigned.
        Return objVwContab_AdiantamentoLiquidoInfo
    End Function


    ''' <summary>
    ''' Shared factories for the ADO parameter of each column. Every access calls
    ''' CriaADODBAParameter again; no parameter object is cached in this class. It is not exposed to
    ''' COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> Public Class Parameters

        ''' <summary>
        ''' CreateParameters and both TearOff classes read this property, so the insert, the update
        ''' and the filters all use the same type and size for Liquido.
        ''' </summary>
        Public Shared ReadOnly Property Liquido As UAUADODB.Parameter
            Get
                ' Int for the Int32 properties. Fixed-size types pass 0 as the size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Liquido", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The same factory serves EmpresaLot in the insert, the update and the Where and Aggregate
        ''' parameters.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaLot As UAUADODB.Parameter
            Get
                ' SmallInt for the Int16 properties.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaContab As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt with size 0, like the other Int16 columns.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaPagamento As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The last of the four SmallInt Empresa parameters. CodProvDesc is the fifth SmallInt.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaProc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraLot As UAUADODB.Parameter
            Get
                ' VarChar with size 5. All four Obra columns use the same size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraLot", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Same VarChar 5 as ObraLot.
        ''' </summary>
        Public Shared ReadOnly Property ObraContab As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraContab", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Same VarChar 5 as ObraLot and ObraContab.
        ''' </summary>
        Public Shared ReadOnly Property ObraPagamento As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Same VarChar 5, the last of the Obra group.
        ''' </summary>
        Public Shared ReadOnly Property ObraProc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' DataFolha, DataPgto, DataAnoAqFerias, DataRetorno and DataRescisao all come from this
        ''' same call shape with size 0.
        ''' </summary>
        Public Shared ReadOnly Property DataFolha As UAUADODB.Parameter
            Get
                ' DateTime is used for all five date columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFolha", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' TipoFolha is the only column with size 22.
        ''' </summary>
        Public Shared ReadOnly Property TipoFolha As UAUADODB.Parameter
            Get
                ' VarChar with size 22.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoFolha", SqlDbType.VarChar, 22)
            End Get
        End Property

        Public Shared ReadOnly Property Valor As UAUADODB.Parameter
            Get
                ' Valor uses the ADO adDouble type instead of a SqlDbType and passes two size
                ' values, 18 and 6. Valor_Pag is built the same way.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor", UAUADODB.DataTypeEnum.adDouble, 18,6)
            End Get
        End Property

        ''' <summary>
        ''' Same adDouble call with 18 and 6 as Valor.
        ''' </summary>
        Public Shared ReadOnly Property Valor_Pag As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", UAUADODB.DataTypeEnum.adDouble, 18,6)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 30 for CAP. Tipo_PD has the same size but the Char type.
        ''' </summary>
        Public Shared ReadOnly Property CAP As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CAP", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_PD As UAUADODB.Parameter
            Get
                ' Tipo_PD is the only fixed-length Char parameter. The other text parameters are
                ' VarChar.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", SqlDbType.Char, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Retencao_PD As UAUADODB.Parameter
            Get
                ' Bit carries the Boolean properties.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, matching the Int16 CodProvDesc property.
        ''' </summary>
        Public Shared ReadOnly Property CodProvDesc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int with size 0, like the other Int32 columns.
        ''' </summary>
        Public Shared ReadOnly Property NumProc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int for Cod_pes.
        ''' </summary>
        Public Shared ReadOnly Property Cod_pes As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Nome_pes As UAUADODB.Parameter
            Get
                ' At 150, Nome_pes is the longest text parameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
            End Get
        End Property

        ''' <summary>
        ''' Int for Reintegrado, which the class models as Int32.
        ''' </summary>
        Public Shared ReadOnly Property Reintegrado As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Reintegrado", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Tipo is the only column with size 12.
        ''' </summary>
        Public Shared ReadOnly Property Tipo As UAUADODB.Parameter
            Get
                ' VarChar with size 12. Tipo is one of the required columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo", SqlDbType.VarChar, 12)
            End Get
        End Property

        ''' <summary>
        ''' Int for Ord.
        ''' </summary>
        Public Shared ReadOnly Property Ord As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ord", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 50 for DescCap.
        ''' </summary>
        Public Shared ReadOnly Property DescCap As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescCap", SqlDbType.VarChar, 50)
            End Get
        End Property

        ''' <summary>
        ''' DateTime for DataPgto.
        ''' </summary>
        Public Shared ReadOnly Property DataPgto As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataPgto", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int for NumCapRH.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int for NumResFer.
        ''' </summary>
        Public Shared ReadOnly Property NumResFer As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumResFer", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime for DataAnoAqFerias.
        ''' </summary>
        Public Shared ReadOnly Property DataAnoAqFerias As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime for DataRetorno.
        ''' </summary>
        Public Shared ReadOnly Property DataRetorno As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataRetorno", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int for NumReintegracao.
        ''' </summary>
        Public Shared ReadOnly Property NumReintegracao As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime for DataRescisao, the last DateTime parameter.
        ''' </summary>
        Public Shared ReadOnly Property DataRescisao As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataRescisao", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Bit for ContabilizaPagadora_CapEmp, as for Retencao_PD.
        ''' </summary>
        Public Shared ReadOnly Property ContabilizaPagadora_CapEmp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int for Tipo_RatRes.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_RatRes As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int for Complementar_Res, the last parameter that CreateParameters appends.
        ''' </summary>
        Public Shared ReadOnly Property Complementar_Res As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", SqlDbType.Int, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' COM-visible copy of the column names as instance properties, which a ComClass exposes to COM
    ''' clients, unlike the constants in ColumnNames. Each value must stay equal to its ColumnNames
    ''' constant.
    ''' </summary>
    <ComClass()> Public Class VwContab_AdiantamentoLiquidoColumnNames

        ''' <summary>
        ''' Each property here returns a fixed string equal to the ColumnNames constant of the same
        ''' name, so renaming a column means changing both places.
        ''' </summary>
        Public ReadOnly Property Liquido As String
            Get
                Return "Liquido"
            End Get
        End Property

        Public ReadOnly Property EmpresaLot As String
            Get
                Return "EmpresaLot"
            End Get
        End Property

        Public ReadOnly Property EmpresaContab As String
            Get
                Return "EmpresaContab"
            End Get
        End Property

        Public ReadOnly Property EmpresaPagamento As String
            Get
                Return "EmpresaPagamento"
            End Get
        End Property

        Public ReadOnly Property EmpresaProc As String
            Get
                Return "EmpresaProc"
            End Get
        End Property

        Public ReadOnly Property ObraLot As String
            Get
                Return "ObraLot"
            End Get
        End Property

        Public ReadOnly Property ObraContab As String
            Get
                Return "ObraContab"
            End Get
        End Property

        Public ReadOnly Property ObraPagamento As String
            Get
                Return "ObraPagamento"
            End Get
        End Property

        Public ReadOnly Property ObraProc As String
            Get
                Return "ObraProc"
            End Get
        End Property

        Public ReadOnly Property DataFolha As String
            Get
                Return "DataFolha"
            End Get
        End Property

        Public ReadOnly Property TipoFolha As String
            Get
                Return "TipoFolha"
            End Get
        End Property

        Public ReadOnly Property Valor As String
            Get
                Return "Valor"
            End Get
        End Property

        Public ReadOnly Property Valor_Pag As String
            Get
                Return "Valor_Pag"
            End Get
        End Property

        Public ReadOnly Property CAP As String
            Get
                Return "CAP"
            End Get
        End Property

        Public ReadOnly Property Tipo_PD As String
            Get
                Return "Tipo_PD"
            End Get
        End Property

        Public ReadOnly Property Retencao_PD As String
            Get
                Return "Retencao_PD"
            End Get
        End Property

        Public ReadOnly Property CodProvDesc As String
            Get
                Return "CodProvDesc"
            End Get
        End Property

        Public ReadOnly Property NumProc As String
            Get
                Return "NumProc"
            End Get
        End Property

        Public ReadOnly Property Cod_pes As String
            Get
                Return "Cod_pes"
            End Get
        End Property

        Public ReadOnly Property Nome_pes As String
            Get
                Return "Nome_pes"
            End Get
        End Property

        Public ReadOnly Property Reintegrado As String
            Get
                Return "Reintegrado"
            End Get
        End Property

        ''' <summary>
        ''' Same text as ColumnNames.Tipo.
        ''' </summary>
        Public ReadOnly Property Tipo As String
            Get
                Return "Tipo"
            End Get
        End Property

        Public ReadOnly Property Ord As String
            Get
                Return "Ord"
            End Get
        End Property

        Public ReadOnly Property DescCap As String
            Get
                Return "DescCap"
            End Get
        End Property

        Public ReadOnly Property DataPgto As String
            Get
                Return "DataPgto"
            End Get
        End Property

        Public ReadOnly Property NumCapRH As String
            Get
                Return "NumCapRH"
            End Get
        End Property

        Public ReadOnly Property NumResFer As String
            Get
                Return "NumResFer"
            End Get
        End Property

        Public ReadOnly Property DataAnoAqFerias As String
            Get
                Return "DataAnoAqFerias"
            End Get
        End Property

        Public ReadOnly Property DataRetorno As String
            Get
                Return "DataRetorno"
            End Get
        End Property

        Public ReadOnly Property NumReintegracao As String
            Get
                Return "NumReintegracao"
            End Get
        End Property

        Public ReadOnly Property DataRescisao As String
            Get
                Return "DataRescisao"
            End Get
        End Property

        Public ReadOnly Property ContabilizaPagadora_CapEmp As String
            Get
                Return "ContabilizaPagadora_CapEmp"
            End Get
        End Property

        Public ReadOnly Property Tipo_RatRes As String
            Get
                Return "Tipo_RatRes"
            End Get
        End Property

        Public ReadOnly Property Complementar_Res As String
            Get
                ' The last name in the list, matching the last parameter appended by
                ' CreateParameters.
                Return "Complementar_Res"
            End Get
        End Property

    End Class

	
	''' <summary>
	''' Constants used by the Where and Aggregate helpers. Each one must equal the view column name
	''' and the matching parameter name without "@". It is not exposed to COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames
	
        ''' <summary>
        ''' Passed as the column name to the Liquido WhereParameter and AggregateParameter that the
        ''' TearOff classes build.
        ''' </summary>
        Public Const Liquido As String = "Liquido"
        Public Const EmpresaLot As String = "EmpresaLot"
        Public Const EmpresaContab As String = "EmpresaContab"
        Public Const EmpresaPagamento As String = "EmpresaPagamento"
        Public Const EmpresaProc As String = "EmpresaProc"
        ''' <summary>
        ''' The typed and s_ ObraLot properties use the literal "ObraLot", so this constant and
        ''' those literals must agree.
        ''' </summary>
        Public Const ObraLot As String = "ObraLot"
        Public Const ObraContab As String = "ObraContab"
        Public Const ObraPagamento As String = "ObraPagamento"
        Public Const ObraProc As String = "ObraProc"
        ''' <summary>
        ''' The DataFolha properties and ValidaDadosNotNull's message name use the same text as this
        ''' constant.
        ''' </summary>
        Public Const DataFolha As String = "DataFolha"
        Public Const TipoFolha As String = "TipoFolha"
        Public Const Valor As String = "Valor"
        Public Const Valor_Pag As String = "Valor_Pag"
        Public Const CAP As String = "CAP"
        Public Const Tipo_PD As String = "Tipo_PD"
        Public Const Retencao_PD As String = "Retencao_PD"
        Public Const CodProvDesc As String = "CodProvDesc"
        Public Const NumProc As String = "NumProc"
        Public Const Cod_pes As String = "Cod_pes"
        Public Const Nome_pes As String = "Nome_pes"
        Public Const Reintegrado As String = "Reintegrado"
        ''' <summary>
        ''' Tipo is the shortest name among the four required columns. The typed and s_ properties
        ''' use the same literal.
        ''' </summary>
        Public Const Tipo As String = "Tipo"
        Public Const Ord As String = "Ord"
        Public Const DescCap As String = "DescCap"
        Public Const DataPgto As String = "DataPgto"
        Public Const NumCapRH As String = "NumCapRH"
        Public Const NumResFer As String = "NumResFer"
        Public Const DataAnoAqFerias As String = "DataAnoAqFerias"
        Public Const DataRetorno As String = "DataRetorno"
        Public Const NumReintegracao As String = "NumReintegracao"
        Public Const DataRescisao As String = "DataRescisao"
        Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
        Public Const Tipo_RatRes As String = "Tipo_RatRes"
        ''' <summary>
        ''' The last constant, matching the last entry in CreateParameters.
        ''' </summary>
        Public Const Complementar_Res As String = "Complementar_Res"
    End Class

	 ''' <summary>
	 ''' Holds one ADO field per column. Every typed property passes its field to GetField together
	 ''' with the column name.
	 ''' </summary>
	 Private Class MyFields
        ''' <summary>
        ''' Every slot starts as Nothing, since none has an initializer. The typed properties hand
        ''' the slot to GetField on each access.
        ''' </summary>
        Private _Liquido As UAUADODB.Field
        Private _EmpresaLot As UAUADODB.Field
        Private _EmpresaContab As UAUADODB.Field
        Private _EmpresaPagamento As UAUADODB.Field
        Private _EmpresaProc As UAUADODB.Field
        Private _ObraLot As UAUADODB.Field
        Private _ObraContab As UAUADODB.Field
        Private _ObraPagamento As UAUADODB.Field
        Private _ObraProc As UAUADODB.Field
        Private _DataFolha As UAUADODB.Field
        Private _TipoFolha As UAUADODB.Field
        Private _Valor As UAUADODB.Field
        Private _Valor_Pag As UAUADODB.Field
        Private _CAP As UAUADODB.Field
        Private _Tipo_PD As UAUADODB.Field
        Private _Retencao_PD As UAUADODB.Field
        Private _CodProvDesc As UAUADODB.Field
        Private _NumProc As UAUADODB.Field
        Private _Cod_pes As UAUADODB.Field
        Private _Nome_pes As UAUADODB.Field
        Private _Reintegrado As UAUADODB.Field
        Private _Tipo As UAUADODB.Field
        Private _Ord As UAUADODB.Field
        Private _DescCap As UAUADODB.Field
        Private _DataPgto As UAUADODB.Field
        Private _NumCapRH As UAUADODB.Field
        Private _NumResFer As UAUADODB.Field
        Private _DataAnoAqFerias As UAUADODB.Field
        Private _DataRetorno As UAUADODB.Field
        Private _NumReintegracao As UAUADODB.Field
        Private _DataRescisao As UAUADODB.Field
        Private _ContabilizaPagadora_CapEmp As UAUADODB.Field
        Private _Tipo_RatRes As UAUADODB.Field
        Private _Complementar_Res As UAUADODB.Field


        ''' <summary>
        ''' A plain get and set over _Liquido with no logic. Every property below has the same shape
        ''' for its own slot.
        ''' </summary>
        Public Property Liquido As UAUADODB.Field
            Get
                Return Me._Liquido
            End Get
            Set
                Me._Liquido = value
            End Set
        End Property

        Public Property EmpresaLot As UAUADODB.Field
            Get
                Return Me._EmpresaLot
            End Get
            Set
                Me._EmpresaLot = value
            End Set
        End Property

        Public Property EmpresaContab As UAUADODB.Field
            Get
                Return Me._EmpresaContab
            End Get
            Set
                Me._EmpresaContab = value
            End Set
        End Property

        Public Property EmpresaPagamento As UAUADODB.Field
            Get
                Return Me._EmpresaPagamento
            End Get
            Set
                Me._EmpresaPagamento = value
            End Set
        End Property

        Public Property EmpresaProc As UAUADODB.Field
            Get
                Return Me._EmpresaProc
            End Get
            Set
                Me._EmpresaProc = value
            End Set
        End Property

        ''' <summary>
        ''' The ObraLot slot, read by both the typed ObraLot property and s_ObraLot.
        ''' </summary>
        Public Property ObraLot As UAUADODB.Field
            Get
                Return Me._ObraLot
            End Get
            Set
                Me._ObraLot = value
            End Set
        End Property

        Public Property ObraContab As UAUADODB.Field
            Get
                Return Me._ObraContab
            End Get
            Set
                Me._ObraContab = value
            End Set
        End Property

        Public Property ObraPagamento As UAUADODB.Field
            Get
                Return Me._ObraPagamento
            End Get
            Set
                Me._ObraPagamento = value
            End Set
        End Property

        Public Property ObraProc As UAUADODB.Field
            Get
                Return Me._ObraProc
            End Get
            Set
                Me._ObraProc = value
            End Set
        End Property

        ''' <summary>
        ''' The DataFolha slot, shared by the typed and s_ DataFolha properties.
        ''' </summary>
        Public Property DataFolha As UAUADODB.Field
            Get
                Return Me._DataFolha
            End Get
            Set
                Me._DataFolha = value
            End Set
        End Property

        Public Property TipoFolha As UAUADODB.Field
            Get
                Return Me._TipoFolha
            End Get
            Set
                Me._TipoFolha = value
            End Set
        End Property

        Public Property Valor As UAUADODB.Field
            Get
                Return Me._Valor
            End Get
            Set
                Me._Valor = value
            End Set
        End Property

        Public Property Valor_Pag As UAUADODB.Field
            Get
                Return Me._Valor_Pag
            End Get
            Set
                Me._Valor_Pag = value
            End Set
        End Property

        Public Property CAP As UAUADODB.Field
            Get
                Return Me._CAP
            End Get
            Set
                Me._CAP = value
            End Set
        End Property

        Public Property Tipo_PD As UAUADODB.Field
            Get
                Return Me._Tipo_PD
            End Get
            Set
                Me._Tipo_PD = value
            End Set
        End Property

        Public Property Retencao_PD As UAUADODB.Field
            Get
                Return Me._Retencao_PD
            End Get
            Set
                Me._Retencao_PD = value
            End Set
        End Property

        Public Property CodProvDesc As UAUADODB.Field
            Get
                Return Me._CodProvDesc
            End Get
            Set
                Me._CodProvDesc = value
            End Set
        End Property

        Public Property NumProc As UAUADODB.Field
            Get
                Return Me._NumProc
            End Get
            Set
                Me._NumProc = value
            End Set
        End Property

        Public Property Cod_pes As UAUADODB.Field
            Get
                Return Me._Cod_pes
            End Get
            Set
                Me._Cod_pes = value
            End Set
        End Property

        Public Property Nome_pes As UAUADODB.Field
            Get
                Return Me._Nome_pes
            End Get
            Set
                Me._Nome_pes = value
            End Set
        End Property

        Public Property Reintegrado As UAUADODB.Field
            Get
                Return Me._Reintegrado
            End Get
            Set
                Me._Reintegrado = value
            End Set
        End Property

        Public Property Tipo As UAUADODB.Field
            Get
                Return Me._Tipo
            End Get
            Set
                Me._Tipo = value
            End Set
        End Property

        Public Property Ord As UAUADODB.Field
            Get
                Return Me._Ord
            End Get
            Set
                Me._Ord = value
            End Set
        End Property

        Public Property DescCap As UAUADODB.Field
            Get
                Return Me._DescCap
            End Get
            Set
                Me._DescCap = value
            End Set
        End Property

        Public Property DataPgto As UAUADODB.Field
            Get
                Return Me._DataPgto
            End Get
            Set
                Me._DataPgto = value
            End Set
        End Property

        Public Property NumCapRH As UAUADODB.Field
            Get
                Return Me._NumCapRH
            End Get
            Set
                Me._NumCapRH = value
            End Set
        End Property

        Public Property NumResFer As UAUADODB.Field
            Get
                Return Me._NumResFer
            End Get
            Set
                Me._NumResFer = value
            End Set
        End Property

        Public Property DataAnoAqFerias As UAUADODB.Field
            Get
                Return Me._DataAnoAqFerias
            End Get
            Set
                Me._DataAnoAqFerias = value
            End Set
        End Property

        Public Property DataRetorno As UAUADODB.Field
            Get
                Return Me._DataRetorno
            End Get
            Set
                Me._DataRetorno = value
            End Set
        End Property

        Public Property NumReintegracao As UAUADODB.Field
            Get
                Return Me._NumReintegracao
            End Get
            Set
                Me._NumReintegracao = value
            End Set
        End Property

        Public Property DataRescisao As UAUADODB.Field
            Get
                Return Me._DataRescisao
            End Get
            Set
                Me._DataRescisao = value
            End Set
        End Property

        Public Property ContabilizaPagadora_CapEmp As UAUADODB.Field
            Get
                Return Me._ContabilizaPagadora_CapEmp
            End Get
            Set
                Me._ContabilizaPagadora_CapEmp = value
            End Set
        End Property

        Public Property Tipo_RatRes As UAUADODB.Field
            Get
                Return Me._Tipo_RatRes
            End Get
            Set
                Me._Tipo_RatRes = value
            End Set
        End Property

        ''' <summary>
        ''' The last slot, for Complementar_Res.
        ''' </summary>
        Public Property Complementar_Res As UAUADODB.Field
            Get
                Return Me._Complementar_Res
            End Get
            Set
                Me._Complementar_Res = value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Per-column equality filters for this entity's query. It is not exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> Public Class WhereClause

        ''' <summary>
        ''' The clause keeps the entity so it can register through its Query and read its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is stored as given. A Nothing entity shows up only when a TearOff
            ' property or WhereClauseReset reads _entity.Query.
            Me._entity = entity
        End Sub	
		
        ''' <summary>
        ''' One TearOff instance per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Lazy creation. The tear-off receives this clause so it can reach _entity.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until the first read of TearOff, after which it holds the one instance for this
        ''' clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first access builds an equality parameter through TearOff, which also registers it
        ''' with the query. Later accesses return the same cached object, so reading Where.Liquido
        ''' twice adds one condition, not two, until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Liquido() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Nothing here means no parameter has been cached since creation or the last
                ' WhereClauseReset, and only then is a new one built and registered.
                If _Liquido_W Is Nothing Then
                    _Liquido_W = TearOff.Liquido
                End If
                Return _Liquido_W
            End Get
        End Property

        Public ReadOnly Property EmpresaLot() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same cache-then-TearOff pattern for EmpresaLot. Its filter carries the SmallInt
                ' parameter from Parameters.EmpresaLot.
                If _EmpresaLot_W Is Nothing Then
                    _EmpresaLot_W = TearOff.EmpresaLot
                End If
                Return _EmpresaLot_W
            End Get
        End Property

        Public ReadOnly Property EmpresaContab() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for EmpresaContab.
                If _EmpresaContab_W Is Nothing Then
                    _EmpresaContab_W = TearOff.EmpresaContab
                End If
                Return _EmpresaContab_W
            End Get
        End Property

        Public ReadOnly Property EmpresaPagamento() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for EmpresaPagamento.
                If _EmpresaPagamento_W Is Nothing Then
                    _EmpresaPagamento_W = TearOff.EmpresaPagamento
                End If
                Return _EmpresaPagamento_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for EmpresaProc.
                If _EmpresaProc_W Is Nothing Then
                    _EmpresaProc_W = TearOff.EmpresaProc
                End If
                Return _EmpresaProc_W
            End Get
        End Property

        Public ReadOnly Property ObraLot() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for ObraLot, whose filter carries the VarChar 5 parameter.
                If _ObraLot_W Is Nothing Then
                    _ObraLot_W = TearOff.ObraLot
                End If
                Return _ObraLot_W
            End Get
        End Property

        Public ReadOnly Property ObraContab() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for ObraContab.
                If _ObraContab_W Is Nothing Then
                    _ObraContab_W = TearOff.ObraContab
                End If
                Return _ObraContab_W
            End Get
        End Property

        Public ReadOnly Property ObraPagamento() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for ObraPagamento.
                If _ObraPagamento_W Is Nothing Then
                    _ObraPagamento_W = TearOff.ObraPagamento
                End If
                Return _ObraPagamento_W
            End Get
        End Property

        Public ReadOnly Property ObraProc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for ObraProc.
                If _ObraProc_W Is Nothing Then
                    _ObraProc_W = TearOff.ObraProc
                End If
                Return _ObraProc_W
            End Get
        End Property

        Public ReadOnly Property DataFolha() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for DataFolha, whose filter carries the DateTime parameter.
                If _DataFolha_W Is Nothing Then
                    _DataFolha_W = TearOff.DataFolha
                End If
                Return _DataFolha_W
            End Get
        End Property

        Public ReadOnly Property TipoFolha() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for TipoFolha.
                If _TipoFolha_W Is Nothing Then
                    _TipoFolha_W = TearOff.TipoFolha
                End If
                Return _TipoFolha_W
            End Get
        End Property

        Public ReadOnly Property Valor() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Valor, whose filter carries the adDouble parameter built with
                ' 18 and 6.
                If _Valor_W Is Nothing Then
                    _Valor_W = TearOff.Valor
                End If
                Return _Valor_W
            End Get
        End Property

        Public ReadOnly Property Valor_Pag() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Valor_Pag.
                If _Valor_Pag_W Is Nothing Then
                    _Valor_Pag_W = TearOff.Valor_Pag
                End If
                Return _Valor_Pag_W
            End Get
        End Property

        Public ReadOnly Property CAP() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for CAP.
                If _CAP_W Is Nothing Then
                    _CAP_W = TearOff.CAP
                End If
                Return _CAP_W
            End Get
        End Property

        Public ReadOnly Property Tipo_PD() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Tipo_PD, whose filter carries the Char 30 parameter.
                If _Tipo_PD_W Is Nothing Then
                    _Tipo_PD_W = TearOff.Tipo_PD
                End If
                Return _Tipo_PD_W
            End Get
        End Property

        Public ReadOnly Property Retencao_PD() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Retencao_PD, whose filter carries the Bit parameter.
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.Retencao_PD
                End If
                Return _Retencao_PD_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for CodProvDesc.
                If _CodProvDesc_W Is Nothing Then
                    _CodProvDesc_W = TearOff.CodProvDesc
                End If
                Return _CodProvDesc_W
            End Get
        End Property

        Public ReadOnly Property NumProc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for NumProc.
                If _NumProc_W Is Nothing Then
                    _NumProc_W = TearOff.NumProc
                End If
                Return _NumProc_W
            End Get
        End Property

        Public ReadOnly Property Cod_pes() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Cod_pes.
                If _Cod_pes_W Is Nothing Then
                    _Cod_pes_W = TearOff.Cod_pes
                End If
                Return _Cod_pes_W
            End Get
        End Property

        Public ReadOnly Property Nome_pes() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Nome_pes.
                If _Nome_pes_W Is Nothing Then
                    _Nome_pes_W = TearOff.Nome_pes
                End If
                Return _Nome_pes_W
            End Get
        End Property

        Public ReadOnly Property Reintegrado() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Reintegrado.
                If _Reintegrado_W Is Nothing Then
                    _Reintegrado_W = TearOff.Reintegrado
                End If
                Return _Reintegrado_W
            End Get
        End Property

        Public ReadOnly Property Tipo() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Tipo.
                If _Tipo_W Is Nothing Then
                    _Tipo_W = TearOff.Tipo
                End If
                Return _Tipo_W
            End Get
        End Property

        Public ReadOnly Property Ord() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Ord.
                If _Ord_W Is Nothing Then
                    _Ord_W = TearOff.Ord
                End If
                Return _Ord_W
            End Get
        End Property

        Public ReadOnly Property DescCap() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for DescCap.
                If _DescCap_W Is Nothing Then
                    _DescCap_W = TearOff.DescCap
                End If
                Return _DescCap_W
            End Get
        End Property

        Public ReadOnly Property DataPgto() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for DataPgto.
                If _DataPgto_W Is Nothing Then
                    _DataPgto_W = TearOff.DataPgto
                End If
                Return _DataPgto_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for NumCapRH.
                If _NumCapRH_W Is Nothing Then
                    _NumCapRH_W = TearOff.NumCapRH
                End If
                Return _NumCapRH_W
            End Get
        End Property

        Public ReadOnly Property NumResFer() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for NumResFer.
                If _NumResFer_W Is Nothing Then
                    _NumResFer_W = TearOff.NumResFer
                End If
                Return _NumResFer_W
            End Get
        End Property

        Public ReadOnly Property DataAnoAqFerias() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for DataAnoAqFerias.
                If _DataAnoAqFerias_W Is Nothing Then
                    _DataAnoAqFerias_W = TearOff.DataAnoAqFerias
                End If
                Return _DataAnoAqFerias_W
            End Get
        End Property

        Public ReadOnly Property DataRetorno() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for DataRetorno.
                If _DataRetorno_W Is Nothing Then
                    _DataRetorno_W = TearOff.DataRetorno
                End If
                Return _DataRetorno_W
            End Get
        End Property

        Public ReadOnly Property NumReintegracao() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for NumReintegracao.
                If _NumReintegracao_W Is Nothing Then
                    _NumReintegracao_W = TearOff.NumReintegracao
                End If
                Return _NumReintegracao_W
            End Get
        End Property

        Public ReadOnly Property DataRescisao() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for DataRescisao.
                If _DataRescisao_W Is Nothing Then
                    _DataRescisao_W = TearOff.DataRescisao
                End If
                Return _DataRescisao_W
            End Get
        End Property

        Public ReadOnly Property ContabilizaPagadora_CapEmp() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for ContabilizaPagadora_CapEmp.
                If _ContabilizaPagadora_CapEmp_W Is Nothing Then
                    _ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
                End If
                Return _ContabilizaPagadora_CapEmp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_RatRes() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Tipo_RatRes.
                If _Tipo_RatRes_W Is Nothing Then
                    _Tipo_RatRes_W = TearOff.Tipo_RatRes
                End If
                Return _Tipo_RatRes_W
            End Get
        End Property

        Public ReadOnly Property Complementar_Res() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same pattern for Complementar_Res. Reading TearOff.Complementar_Res directly
                ' bypasses this cache and registers another condition.
                If _Complementar_Res_W Is Nothing Then
                    _Complementar_Res_W = TearOff.Complementar_Res
                End If
                Return _Complementar_Res_W
            End Get
        End Property
		
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every access here creates a new
        ''' WhereParameter and registers it. Two reads of the same property add two conditions on
        ''' that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                ' The tear-off keeps its owning clause and reaches the entity through
                ' _clause._entity, a private field it can read because this class is nested inside
                ' WhereClause.
                Me._clause = clause
            End Sub
		
			
            Public ReadOnly Property Liquido() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Operand.Equal is the operand the parameter gets at creation.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Liquido, Parameters.Liquido, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registration passes the entity's QuerySource as the source name together
                    ' with the parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property EmpresaLot() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' A new WhereParameter for EmpresaLot with Operand.Equal. Its parameter comes
                    ' from Parameters.EmpresaLot, so its type is SmallInt.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registration happens on every read of this property, not only the first.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property EmpresaContab() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same build-and-register steps for EmpresaContab.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property EmpresaPagamento() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for EmpresaPagamento.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property EmpresaProc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for EmpresaProc.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property ObraLot() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for ObraLot. The column name is the ColumnNames constant, not the
                    ' "@" parameter name.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property ObraContab() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for ObraContab.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property ObraPagamento() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for ObraPagamento.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property ObraProc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for ObraProc.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property DataFolha() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for DataFolha.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property TipoFolha() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for TipoFolha.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Valor() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Valor.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor, Parameters.Valor, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Valor_Pag() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Valor_Pag.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property CAP() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for CAP.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CAP, Parameters.CAP, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Tipo_PD() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Tipo_PD.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Retencao_PD() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Retencao_PD.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property CodProvDesc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for CodProvDesc.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property NumProc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for NumProc.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProc, Parameters.NumProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Cod_pes() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Cod_pes.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Nome_pes() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Nome_pes.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Reintegrado() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Reintegrado.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Tipo() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Tipo.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo, Parameters.Tipo, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Ord() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Ord.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Ord, Parameters.Ord, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property DescCap() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for DescCap.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DescCap, Parameters.DescCap, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property DataPgto() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for DataPgto.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property NumCapRH() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for NumCapRH.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property NumResFer() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for NumResFer.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property DataAnoAqFerias() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for DataAnoAqFerias.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property DataRetorno() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for DataRetorno.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property NumReintegracao() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for NumReintegracao.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property DataRescisao() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for DataRescisao.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property ContabilizaPagadora_CapEmp() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for ContabilizaPagadora_CapEmp.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Tipo_RatRes() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Tipo_RatRes.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property

            Public ReadOnly Property Complementar_Res() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same steps for Complementar_Res, the last column.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                    
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never reassigned in this class.
            ''' </summary>
            Private _clause as WhereClause
        End Class
		
        ''' <summary>
        ''' Both steps are needed. Clearing the cached parameters makes the next property access
        ''' create and register a fresh one, and FlushWhereParameters drops the conditions already
        ''' added to the query. Clearing only the caches would leave old conditions in the query;
        ''' flushing only would keep returning cached parameters that are no longer in it.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' Clearing covers all 34 cache fields declared below, one per column, starting with
        ' Liquido.
        _Liquido_W = Nothing
        _EmpresaLot_W = Nothing
        _EmpresaContab_W = Nothing
        _EmpresaPagamento_W = Nothing
        _EmpresaProc_W = Nothing
        _ObraLot_W = Nothing
        _ObraContab_W = Nothing
        _ObraPagamento_W = Nothing
        _ObraProc_W = Nothing
        _DataFolha_W = Nothing
        _TipoFolha_W = Nothing
        _Valor_W = Nothing
        _Valor_Pag_W = Nothing
        _CAP_W = Nothing
        _Tipo_PD_W = Nothing
        _Retencao_PD_W = Nothing
        _CodProvDesc_W = Nothing
        _NumProc_W = Nothing
        _Cod_pes_W = Nothing
        _Nome_pes_W = Nothing
        _Reintegrado_W = Nothing
        _Tipo_W = Nothing
        _Ord_W = Nothing
        _DescCap_W = Nothing
        _DataPgto_W = Nothing
        _NumCapRH_W = Nothing
        _NumResFer_W = Nothing
        _DataAnoAqFerias_W = Nothing
        _DataRetorno_W = Nothing
        _NumReintegracao_W = Nothing
        _DataRescisao_W = Nothing
        _ContabilizaPagadora_CapEmp_W = Nothing
        _Tipo_RatRes_W = Nothing
        _Complementar_Res_W = Nothing
            ' The flush comes after all caches are cleared. If it throws, the caches are already
            ' empty, so the next property read still registers a new parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' Cached per-column parameters. Nothing means no parameter has been registered for that
        ''' column since creation or the last reset.
        ''' </summary>
        Dim _Liquido_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' One cache field per column, each paired with the property of the same name above.
        ''' </summary>
        Dim _EmpresaLot_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _EmpresaContab_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _EmpresaPagamento_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _EmpresaProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _ObraLot_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _ObraContab_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _ObraPagamento_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _ObraProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _DataFolha_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _TipoFolha_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Valor_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Valor_Pag_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _CAP_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Tipo_PD_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Retencao_PD_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _CodProvDesc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _NumProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Cod_pes_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Nome_pes_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Reintegrado_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Tipo_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Ord_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _DescCap_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _DataPgto_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _NumCapRH_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _NumResFer_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _DataAnoAqFerias_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _DataRetorno_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _NumReintegracao_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _DataRescisao_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _ContabilizaPagadora_CapEmp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Dim _Tipo_RatRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' The last cache field, for Complementar_Res.
        ''' </summary>
        Dim _Complementar_Res_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every registered parameter.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class
	
	''' <summary>
	''' Per-column aggregate helpers for this entity's query, built the same way as WhereClause. It
	''' is not exposed to COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' As in WhereClause, a Nothing entity shows up only when a TearOff property or
            ' AggregateClauseReset reads _entity.Query.
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' One TearOff instance per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' Lazy creation. The tear-off receives this clause so it can reach _entity.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until the first read of TearOff.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Cached like the Where properties: a column is registered once until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Liquido() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Nothing here means no aggregate has been cached since creation or the last
                ' AggregateClauseReset, and only then is one built and registered.
                If _Liquido_W Is Nothing Then
                    _Liquido_W = TearOff.Liquido
                End If
                Return _Liquido_W
            End Get
        End Property

        Public ReadOnly Property EmpresaLot() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same cache-then-TearOff pattern for EmpresaLot.
                If _EmpresaLot_W Is Nothing Then
                    _EmpresaLot_W = TearOff.EmpresaLot
                End If
                Return _EmpresaLot_W
            End Get
        End Property

        Public ReadOnly Property EmpresaContab() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for EmpresaContab.
                If _EmpresaContab_W Is Nothing Then
                    _EmpresaContab_W = TearOff.EmpresaContab
                End If
                Return _EmpresaContab_W
            End Get
        End Property

        Public ReadOnly Property EmpresaPagamento() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for EmpresaPagamento.
                If _EmpresaPagamento_W Is Nothing Then
                    _EmpresaPagamento_W = TearOff.EmpresaPagamento
                End If
                Return _EmpresaPagamento_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for EmpresaProc.
                If _EmpresaProc_W Is Nothing Then
                    _EmpresaProc_W = TearOff.EmpresaProc
                End If
                Return _EmpresaProc_W
            End Get
        End Property

        Public ReadOnly Property ObraLot() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for ObraLot.
                If _ObraLot_W Is Nothing Then
                    _ObraLot_W = TearOff.ObraLot
                End If
                Return _ObraLot_W
            End Get
        End Property

        Public ReadOnly Property ObraContab() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for ObraContab.
                If _ObraContab_W Is Nothing Then
                    _ObraContab_W = TearOff.ObraContab
                End If
                Return _ObraContab_W
            End Get
        End Property

        Public ReadOnly Property ObraPagamento() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for ObraPagamento.
                If _ObraPagamento_W Is Nothing Then
                    _ObraPagamento_W = TearOff.ObraPagamento
                End If
                Return _ObraPagamento_W
            End Get
        End Property

        Public ReadOnly Property ObraProc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for ObraProc.
                If _ObraProc_W Is Nothing Then
                    _ObraProc_W = TearOff.ObraProc
                End If
                Return _ObraProc_W
            End Get
        End Property

        Public ReadOnly Property DataFolha() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for DataFolha.
                If _DataFolha_W Is Nothing Then
                    _DataFolha_W = TearOff.DataFolha
                End If
                Return _DataFolha_W
            End Get
        End Property

        Public ReadOnly Property TipoFolha() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for TipoFolha.
                If _TipoFolha_W Is Nothing Then
                    _TipoFolha_W = TearOff.TipoFolha
                End If
                Return _TipoFolha_W
            End Get
        End Property

        Public ReadOnly Property Valor() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Valor.
                If _Valor_W Is Nothing Then
                    _Valor_W = TearOff.Valor
                End If
                Return _Valor_W
            End Get
        End Property

        Public ReadOnly Property Valor_Pag() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Valor_Pag.
                If _Valor_Pag_W Is Nothing Then
                    _Valor_Pag_W = TearOff.Valor_Pag
                End If
                Return _Valor_Pag_W
            End Get
        End Property

        Public ReadOnly Property CAP() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for CAP.
                If _CAP_W Is Nothing Then
                    _CAP_W = TearOff.CAP
                End If
                Return _CAP_W
            End Get
        End Property

        Public ReadOnly Property Tipo_PD() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Tipo_PD.
                If _Tipo_PD_W Is Nothing Then
                    _Tipo_PD_W = TearOff.Tipo_PD
                End If
                Return _Tipo_PD_W
            End Get
        End Property

        Public ReadOnly Property Retencao_PD() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Retencao_PD.
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.Retencao_PD
                End If
                Return _Retencao_PD_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for CodProvDesc.
                If _CodProvDesc_W Is Nothing Then
                    _CodProvDesc_W = TearOff.CodProvDesc
                End If
                Return _CodProvDesc_W
            End Get
        End Property

        Public ReadOnly Property NumProc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for NumProc.
                If _NumProc_W Is Nothing Then
                    _NumProc_W = TearOff.NumProc
                End If
                Return _NumProc_W
            End Get
        End Property

        Public ReadOnly Property Cod_pes() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Cod_pes.
                If _Cod_pes_W Is Nothing Then
                    _Cod_pes_W = TearOff.Cod_pes
                End If
                Return _Cod_pes_W
            End Get
        End Property

        Public ReadOnly Property Nome_pes() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Nome_pes.
                If _Nome_pes_W Is Nothing Then
                    _Nome_pes_W = TearOff.Nome_pes
                End If
                Return _Nome_pes_W
            End Get
        End Property

        Public ReadOnly Property Reintegrado() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Reintegrado.
                If _Reintegrado_W Is Nothing Then
                    _Reintegrado_W = TearOff.Reintegrado
                End If
                Return _Reintegrado_W
            End Get
        End Property

        Public ReadOnly Property Tipo() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Tipo.
                If _Tipo_W Is Nothing Then
                    _Tipo_W = TearOff.Tipo
                End If
                Return _Tipo_W
            End Get
        End Property

        Public ReadOnly Property Ord() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Ord.
                If _Ord_W Is Nothing Then
                    _Ord_W = TearOff.Ord
                End If
                Return _Ord_W
            End Get
        End Property

        Public ReadOnly Property DescCap() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for DescCap.
                If _DescCap_W Is Nothing Then
                    _DescCap_W = TearOff.DescCap
                End If
                Return _DescCap_W
            End Get
        End Property

        Public ReadOnly Property DataPgto() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for DataPgto.
                If _DataPgto_W Is Nothing Then
                    _DataPgto_W = TearOff.DataPgto
                End If
                Return _DataPgto_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for NumCapRH.
                If _NumCapRH_W Is Nothing Then
                    _NumCapRH_W = TearOff.NumCapRH
                End If
                Return _NumCapRH_W
            End Get
        End Property

        Public ReadOnly Property NumResFer() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for NumResFer.
                If _NumResFer_W Is Nothing Then
                    _NumResFer_W = TearOff.NumResFer
                End If
                Return _NumResFer_W
            End Get
        End Property

        Public ReadOnly Property DataAnoAqFerias() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for DataAnoAqFerias.
                If _DataAnoAqFerias_W Is Nothing Then
                    _DataAnoAqFerias_W = TearOff.DataAnoAqFerias
                End If
                Return _DataAnoAqFerias_W
            End Get
        End Property

        Public ReadOnly Property DataRetorno() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for DataRetorno.
                If _DataRetorno_W Is Nothing Then
                    _DataRetorno_W = TearOff.DataRetorno
                End If
                Return _DataRetorno_W
            End Get
        End Property

        Public ReadOnly Property NumReintegracao() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for NumReintegracao.
                If _NumReintegracao_W Is Nothing Then
                    _NumReintegracao_W = TearOff.NumReintegracao
                End If
                Return _NumReintegracao_W
            End Get
        End Property

        Public ReadOnly Property DataRescisao() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for DataRescisao.
                If _DataRescisao_W Is Nothing Then
                    _DataRescisao_W = TearOff.DataRescisao
                End If
                Return _DataRescisao_W
            End Get
        End Property

        Public ReadOnly Property ContabilizaPagadora_CapEmp() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for ContabilizaPagadora_CapEmp.
                If _ContabilizaPagadora_CapEmp_W Is Nothing Then
                    _ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
                End If
                Return _ContabilizaPagadora_CapEmp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_RatRes() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Tipo_RatRes.
                If _Tipo_RatRes_W Is Nothing Then
                    _Tipo_RatRes_W = TearOff.Tipo_RatRes
                End If
                Return _Tipo_RatRes_W
            End Get
        End Property

        Public ReadOnly Property Complementar_Res() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same pattern for Complementar_Res. Reading TearOff.Complementar_Res directly
                ' bypasses this cache and registers another aggregate.
                If _Complementar_Res_W Is Nothing Then
                    _Complementar_Res_W = TearOff.Complementar_Res
                End If
                Return _Complementar_Res_W
            End Get
        End Property
		
        ''' <summary>
        ''' Every access creates and registers a new AggregateParameter, so repeated reads add
        ''' repeated aggregates on the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                ' The tear-off keeps its owning clause and reaches the entity through
                ' _clause._entity, which the nesting lets it read.
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property Liquido() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' An AggregateParameter is built from the column name and parameter only, with no
                ' operand.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
                ' Unlike the Where registration, no QuerySource is passed here.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaLot() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' A new AggregateParameter for EmpresaLot, built from the ColumnNames constant and
                ' the SmallInt parameter.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
                ' Registration happens on every read of this property.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaContab() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same build-and-register steps for EmpresaContab.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaPagamento() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for EmpresaPagamento.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaProc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for EmpresaProc.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObraLot() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for ObraLot.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObraContab() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for ObraContab.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObraPagamento() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for ObraPagamento.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObraProc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for ObraProc.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataFolha() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for DataFolha.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoFolha() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for TipoFolha.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Valor.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor, Parameters.Valor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor_Pag() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Valor_Pag.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CAP() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for CAP.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CAP, Parameters.CAP)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_PD() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Tipo_PD.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Retencao_PD() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Retencao_PD.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodProvDesc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for CodProvDesc.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumProc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for NumProc.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Cod_pes() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Cod_pes.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Nome_pes() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Nome_pes.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Reintegrado() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Reintegrado.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Tipo.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Ord() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Ord.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Ord, Parameters.Ord)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DescCap() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for DescCap.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataPgto() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for DataPgto.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCapRH() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for NumCapRH.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumResFer() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for NumResFer.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAnoAqFerias() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for DataAnoAqFerias.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataRetorno() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for DataRetorno.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumReintegracao() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for NumReintegracao.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataRescisao() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for DataRescisao.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ContabilizaPagadora_CapEmp() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for ContabilizaPagadora_CapEmp.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_RatRes() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Tipo_RatRes.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Complementar_Res() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same steps for Complementar_Res, the last column.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' Set once in the constructor and never reassigned in this class.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
		
        ''' <summary>
        ''' The same two steps as WhereClauseReset. Cached aggregate parameters are cleared so the
        ''' next access registers a new one, and FlushAggregateParameters removes those already
        ''' added to the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Clearing covers all 34 aggregate cache fields declared below, starting with Liquido.
        _Liquido_W = Nothing
        _EmpresaLot_W = Nothing
        _EmpresaContab_W = Nothing
        _EmpresaPagamento_W = Nothing
        _EmpresaProc_W = Nothing
        _ObraLot_W = Nothing
        _ObraContab_W = Nothing
        _ObraPagamento_W = Nothing
        _ObraProc_W = Nothing
        _DataFolha_W = Nothing
        _TipoFolha_W = Nothing
        _Valor_W = Nothing
        _Valor_Pag_W = Nothing
        _CAP_W = Nothing
        _Tipo_PD_W = Nothing
        _Retencao_PD_W = Nothing
        _CodProvDesc_W = Nothing
        _NumProc_W = Nothing
        _Cod_pes_W = Nothing
        _Nome_pes_W = Nothing
        _Reintegrado_W = Nothing
        _Tipo_W = Nothing
        _Ord_W = Nothing
        _DescCap_W = Nothing
        _DataPgto_W = Nothing
        _NumCapRH_W = Nothing
        _NumResFer_W = Nothing
        _DataAnoAqFerias_W = Nothing
        _DataRetorno_W = Nothing
        _NumReintegracao_W = Nothing
        _DataRescisao_W = Nothing
        _ContabilizaPagadora_CapEmp_W = Nothing
        _Tipo_RatRes_W = Nothing
        _Complementar_Res_W = Nothing
            ' The flush comes after all caches are cleared. If it throws, the caches are already
            ' empty, so the next property read registers a new aggregate.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        ''' <summary>
        ''' Cached aggregate parameters. Nothing means the column has not been registered since
        ''' creation or the last reset.
        ''' </summary>
        Dim _Liquido_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        ''' <summary>
        ''' One aggregate cache field per column. These fields belong to AggregateClause and are
        ''' separate from the WhereClause fields with the same names.
        ''' </summary>
        Dim _EmpresaLot_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _EmpresaContab_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _EmpresaPagamento_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _EmpresaProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _ObraLot_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _ObraContab_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _ObraPagamento_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _ObraProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _DataFolha_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _TipoFolha_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Valor_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Valor_Pag_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _CAP_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Tipo_PD_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Retencao_PD_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _CodProvDesc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _NumProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Cod_pes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Nome_pes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Reintegrado_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Tipo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Ord_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _DescCap_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _DataPgto_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _NumCapRH_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _NumResFer_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _DataAnoAqFerias_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _DataRetorno_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _NumReintegracao_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _DataRescisao_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _ContabilizaPagadora_CapEmp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Dim _Tipo_RatRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        ''' <summary>
        ''' The last aggregate cache field, for Complementar_Res.
        ''' </summary>
        Dim _Complementar_Res_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the aggregate parameters.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class

End Class
