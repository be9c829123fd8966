' Exposes each row of the VwContab_DecimoTerceiroLiquido view as typed and text properties that
' read and write whichever recordset row the cursor is on. Info objects carry whole rows: AddNew
' copies one onto a matching or new row, GetInfoData copies the current row out, Insert and Alter
' hand one to the base class after ValidaDados, and Delete hands one over without validation.
' CreateParameters appends the Parameters definitions in a fixed order, and the INSERT and UPDATE
' texts are built from that order. WhereClause and AggregateClause register a condition on the
' entity's Query when a column is first read and keep it until reset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' Base entity over the view named in QuerySource. Rows are held in an ADO recordset owned by
''' SqlClientEntity. Typed properties read and write the current row. Each row-level operation
''' (AddNew, Insert, Alter, Delete) validates an info object before touching the data.
''' </summary>
Public MustInherit Class _VwContab_DecimoTerceiroLiquido
Inherits SqlClientEntity

    ''' <summary>
    ''' The class is MustInherit, so this constructor runs as part of every derived entity's
    ''' construction. In Visual Basic it completes before the derived constructor body, so
    ''' QuerySource is already set when that body runs.
    ''' </summary>
    Public Sub New() 
        ' QuerySource is the only place the view name appears. LoadAll, the INSERT and DELETE
        ' texts and every where parameter read it from here.
        Me.QuerySource = "VwContab_DecimoTerceiroLiquido"
    End Sub

    ''' <summary>
    ''' Forwards to the base AddNew with no validation and no copying of values. The overload that
    ''' takes an info object is the one that checks the input, searches by primary key and fills the
    ''' row, so callers wanting those steps must use it instead.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every column of every row in the view, because the SELECT text is made only from
    ''' QuerySource. Nothing registered through Where or Aggregate is written into this text. The
    ''' Boolean result is passed straight back from LoadFromSql without further checks.
    ''' </summary>
    Public Function LoadAll() As Boolean
        
        Dim parameters As ListDictionary = Nothing
        
        ' The command text has no placeholders, so the parameter dictionary is left Nothing.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' One MyFields instance per entity. Its slots are named after the view's columns.
    ''' </summary>
    Private fields As New MyFields()
    
    ''' <summary>
    ''' Created on first call and then reused for the life of the entity.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As VwContab_DecimoTerceiroLiquidoColumnNames
        If colvwContab_DecimoTerceiroLiquidoColumnNames Is Nothing Then
            colvwContab_DecimoTerceiroLiquidoColumnNames = New VwContab_DecimoTerceiroLiquidoColumnNames()
        End If
        Return colvwContab_DecimoTerceiroLiquidoColumnNames
    End Function
    
    
    ''' <summary>
    ''' Typed accessors pass both the MyFields slot and the column name to GetField. The string must
    ''' stay equal to the ColumnNames constant.
    ''' </summary>
    Public Overridable Property [Liquido] As Integer
        Get
            ' GetField receives both the MyFields slot and the literal column name, and GetInteger
            ' converts what it returns. The value comes from the row under the cursor, so calling
            ' Item, Rewind or MoveNext before reading changes the result.
            Return MyBase.GetInteger(MyBase.GetField(fields.Liquido, "Liquido"))
        End Get
        Set
            ' Passes the same slot and literal to GetField as the getter does, so the getter and
            ' setter address one column. SetInteger does the type handling, and nothing here
            ' checks the range of the Integer.
            MyBase.SetInteger(MyBase.GetField(fields.Liquido, "Liquido"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Int16 property backed by GetShort and SetShort. Its entry in Parameters is SmallInt, and
    ''' AddNew and GetInfoData copy it without an IsColumnNull test, so a null on either side is not
    ''' kept by those copies.
    ''' </summary>
    Public Overridable Property [EmpresaLot] As [Int16]
        Get
            ' GetShort converts the current row's field to Int16. Reading through s_EmpresaLot
            ' instead gives "" for a null column, which this typed getter cannot express.
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable on both copy paths. AddNew sets this column null when the info reports null, and
    ''' GetInfoData leaves the info's field unset when the row holds null. That differs from
    ''' EmpresaLot, which neither path tests.
    ''' </summary>
    Public Overridable Property [EmpresaContab] As [Int16]
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Handled like EmpresaContab: Int16 through GetShort and SetShort, a SmallInt parameter, and
    ''' IsColumnNull tests in both AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property [EmpresaPagamento] As [Int16]
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Last of the four Int16 Empresa columns. CreateParameters appends it fifth, so it pairs with
    ''' the fifth bracketed column name and the fifth "?" in the INSERT.
    ''' </summary>
    Public Overridable Property [EmpresaProc] As [Int16]
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' One of the four columns ValidaDadosNotNull requires. Its parameter is VarChar of 5, and
    ''' neither this property nor validation checks the length, so any limit on longer text is
    ''' applied outside this class.
    ''' </summary>
    Public Overridable Property [ObraLot] As [String]
        Get
            ' GetString reads the current row's text. GetInfoData calls this getter without a null
            ' test, so for a null ObraLot the info receives whatever GetString returns for that
            ' case.
            Return MyBase.GetString(MyBase.GetField(fields.ObraLot, "ObraLot"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObraLot, "ObraLot"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Optional counterpart of ObraLot: ValidaDadosNotNull does not check it, and AddNew and
    ''' GetInfoData copy it only through IsColumnNull tests.
    ''' </summary>
    Public Overridable Property [ObraContab] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraContab, "ObraContab"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObraContab, "ObraContab"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of 5, like the other three Obra columns. It is the eighth parameter, so it binds to
    ''' the eighth "?" in the INSERT.
    ''' </summary>
    Public Overridable Property [ObraPagamento] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Ninth parameter in CreateParameters and the last of the Obra group. Both copy paths test it
    ''' for null before copying.
    ''' </summary>
    Public Overridable Property [ObraProc] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc, "ObraProc"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObraProc, "ObraProc"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Required column. A DateTime cannot be Nothing, so ValidaDadosNotNull compares it with a date
    ''' literal rather than testing a reference. The value moves through GetDateTime and
    ''' SetDateTime.
    ''' </summary>
    Public Overridable Property [DataFolha] As [DateTime]
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha, "DataFolha"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha, "DataFolha"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Required by ValidaDadosNotNull. Its parameter is VarChar of 15, the only text parameter of
    ''' that width in Parameters.
    ''' </summary>
    Public Overridable Property [TipoFolha] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoFolha, "TipoFolha"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.TipoFolha, "TipoFolha"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Double column whose parameter comes from the DataTypeEnum.adDouble overload instead of a
    ''' SqlDbType. AddNew and GetInfoData copy it without a null test.
    ''' </summary>
    Public Overridable Property [Valor] As [Double]
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor, "Valor"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Valor, "Valor"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Same type and parameter shape as Valor. It comes directly after Valor on every list and is
    ''' thirteenth in CreateParameters.
    ''' </summary>
    Public Overridable Property [Valor_Pag] As [Double]
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Text column whose VarChar parameter is 30 wide. The cached Where.CAP adds one equality
    ''' condition on it; Where.TearOff.CAP adds a new condition on each read.
    ''' </summary>
    Public Overridable Property [CAP] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAP, "CAP"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CAP, "CAP"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Its parameter is declared as Char rather than VarChar. The property still reads and writes
    ''' through the same GetString and SetString used by the VarChar columns.
    ''' </summary>
    Public Overridable Property [Tipo_PD] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Boolean column with a Bit parameter. It is null-tested in AddNew and GetInfoData, unlike the
    ''' other Boolean, ContabilizaPagadora_CapEmp, which is copied without a test.
    ''' </summary>
    Public Overridable Property [Retencao_PD] As [Boolean]
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Int16 column with a SmallInt parameter. It is seventeenth in parameter order and is optional
    ''' on both copy paths.
    ''' </summary>
    Public Overridable Property [CodProvDesc] As [Int16]
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Integer column with an Int parameter. It is eighteenth in parameter order and null-tested in
    ''' AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property [NumProc] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc, "NumProc"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProc, "NumProc"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Integer column copied without a null test in AddNew and GetInfoData. ValidaDadosNotNull does
    ''' not check it, so an info that never set it passes validation and its default is written.
    ''' </summary>
    Public Overridable Property [Cod_pes] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pes, "Cod_pes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Cod_pes, "Cod_pes"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Widest text column in the view, with a VarChar parameter of 150. Both copy paths test it for
    ''' null.
    ''' </summary>
    Public Overridable Property [Nome_pes] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Nome_pes, "Nome_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Nome_pes, "Nome_pes"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Byte column paired with a TinyInt parameter, so on the .NET side its values run from 0 to
    ''' 255. AddNew and GetInfoData copy it without a null test.
    ''' </summary>
    Public Overridable Property [Reintegrado] As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Reintegrado, "Reintegrado"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Reintegrado, "Reintegrado"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Required by validation and separate from TipoFolha and Tipo_PD. Its parameter is VarChar of
    ''' 30, and it is the twenty-second parameter.
    ''' </summary>
    Public Overridable Property [Tipo] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo, "Tipo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Tipo, "Tipo"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Integer column copied without a null test on both paths. It is twenty-third in parameter
    ''' order.
    ''' </summary>
    Public Overridable Property [Ord] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Ord, "Ord"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Ord, "Ord"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Text column with a VarChar parameter of 50. It is optional on both copy paths.
    ''' </summary>
    Public Overridable Property [DescCap] As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescCap, "DescCap"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.DescCap, "DescCap"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' DateTime column that, unlike DataFolha, validation does not require. AddNew and GetInfoData
    ''' test it for null instead of comparing it with a literal.
    ''' </summary>
    Public Overridable Property [DataPgto] As [DateTime]
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto, "DataPgto"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataPgto, "DataPgto"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Integer column copied without a null test. It is twenty-sixth in parameter order.
    ''' </summary>
    Public Overridable Property [NumCapRH] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH, "NumCapRH"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH, "NumCapRH"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Integer column copied without a null test. It follows NumCapRH on every list, including
    ''' CreateParameters, where it is twenty-seventh.
    ''' </summary>
    Public Overridable Property [NumResFer] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumResFer, "NumResFer"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumResFer, "NumResFer"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Optional DateTime column that both copy paths test for null. Its parameter is DateTime with
    ''' size 0.
    ''' </summary>
    Public Overridable Property [DataAnoAqFerias] As [DateTime]
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Optional DateTime column, handled exactly like DataAnoAqFerias on both copy paths.
    ''' </summary>
    Public Overridable Property [DataRetorno] As [DateTime]
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno, "DataRetorno"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno, "DataRetorno"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Integer column. It is the thirtieth parameter and null-tested on both copy paths.
    ''' </summary>
    Public Overridable Property [NumReintegracao] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Optional DateTime column. It is the thirty-first parameter.
    ''' </summary>
    Public Overridable Property [DataRescisao] As [DateTime]
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao, "DataRescisao"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao, "DataRescisao"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Boolean column copied without a null test. When the row is null here, GetInfoData still
    ''' reads it through GetBoolean rather than skipping it.
    ''' </summary>
    Public Overridable Property [ContabilizaPagadora_CapEmp] As [Boolean]
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Integer column and the thirty-third parameter. AddNew and GetInfoData test it for
    ''' null.
    ''' </summary>
    Public Overridable Property [Tipo_RatRes] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Last column on every list. Its parameter is the thirty-fourth and final "?" of the INSERT.
    ''' </summary>
    Public Overridable Property [Complementar_Res] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Liquido. An empty string in either direction means a null column, so "" and
    ''' null cannot be told apart through this property.
    ''' </summary>
    Public Overridable Property [s_Liquido] As String
        Get
            ' The null test uses the ColumnNames constant, while the typed Liquido property passes
            ' a literal. Both strings are "Liquido", so the check and the read address the same
            ' field.
            If Me.IsColumnNull(ColumnNames.Liquido) Then
                Return [String].Empty
            Else
            
                ' Formats through GetIntegerAsString on the same field the typed getter reads. It
                ' does not call the Liquido property itself.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
            
            End If
        End Get
        Set(Value As String)
            ' In Visual Basic, comparing Nothing with String.Empty using = is True. Assigning
            ' Nothing therefore also sets the column to null.
            If ([String].Empty = value) Then
                ' For example, assigning "" or Nothing reaches this line and the column becomes
                ' null. Assigning "12" takes the Else branch and is converted and stored through
                ' the typed property.
                MyBase.SetColumnNull(ColumnNames.Liquido)
            Else        
                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed property. The conversion rules live in the base class.
                Me.[Liquido] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of EmpresaLot (Int16). Empty string or Nothing maps to a null column, and a null
    ''' column reads back as "".
    ''' </summary>
    Public Overridable Property [s_EmpresaLot] As String
        Get
            ' Same null test as s_Liquido. For example, a null EmpresaLot reads as "", and writing
            ' that "" back keeps the column null.
            If Me.IsColumnNull(ColumnNames.EmpresaLot) Then
                Return [String].Empty
            Else
            
                ' GetShortAsString turns the current row's Int16 into text. It is reached only
                ' when the column is not null.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.EmpresaLot)
            Else        
                ' The text is converted by SetShortAsString and stored through the typed
                ' EmpresaLot setter, so it ends in SetShort, just like a direct assignment.
                Me.[EmpresaLot] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of EmpresaContab (Int16). "" and null map to each other.
    ''' </summary>
    Public Overridable Property [s_EmpresaContab] As String
        Get
            ' Null is answered with "" before any field lookup. GetShortAsString therefore sees
            ' only non-null EmpresaContab values.
            If Me.IsColumnNull(ColumnNames.EmpresaContab) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.EmpresaContab)
            Else        
                ' The conversion is evaluated before the typed setter runs. If SetShortAsString
                ' throws, this setter makes no write and the column keeps its previous value.
                Me.[EmpresaContab] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of EmpresaPagamento (Int16). "" and null map to each other.
    ''' </summary>
    Public Overridable Property [s_EmpresaPagamento] As String
        Get
            ' Null reads as "" without touching GetField, so this getter is safe to call on a
            ' column that is null.
            If Me.IsColumnNull(ColumnNames.EmpresaPagamento) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.EmpresaPagamento)
            Else        
                ' Stored through the typed EmpresaPagamento property, which is the same setter
                ' AddNew uses for this column.
                Me.[EmpresaPagamento] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of EmpresaProc (Int16). "" and null map to each other.
    ''' </summary>
    Public Overridable Property [s_EmpresaProc] As String
        Get
            ' A null column returns here, so GetShortAsString is reached only for non-null values.
            If Me.IsColumnNull(ColumnNames.EmpresaProc) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.EmpresaProc)
            Else        
                ' A text such as "3" becomes an Int16 through SetShortAsString and then goes
                ' through SetShort in the typed setter.
                Me.[EmpresaProc] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of ObraLot. An empty string is stored as null, never as an empty value.
    ''' </summary>
    Public Overridable Property [s_ObraLot] As String
        Get
            ' Because "" maps to null here, a blank ObraLot set through this property becomes a
            ' null column. An info whose ObraLot is "" instead passes validation, and AddNew hands
            ' that "" to the typed ObraLot setter.
            If Me.IsColumnNull(ColumnNames.ObraLot) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ObraLot)
            Else        
                ' Text columns also pass through a conversion helper, SetStringAsString, before
                ' reaching the typed setter, so every s_ setter follows the same path.
                Me.[ObraLot] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of ObraContab. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_ObraContab] As String
        Get
            ' A null ObraContab reads as "", so a caller cannot tell null from a stored empty
            ' value through this property.
            If Me.IsColumnNull(ColumnNames.ObraContab) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ObraContab)
            Else        
                ' Any non-empty text reaches SetStringAsString. Nothing here enforces the VarChar
                ' width of 5.
                Me.[ObraContab] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of ObraPagamento. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_ObraPagamento] As String
        Get
            ' Null check first. GetStringAsString runs only for a non-null ObraPagamento.
            If Me.IsColumnNull(ColumnNames.ObraPagamento) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ObraPagamento)
            Else        
                ' Non-empty text goes through SetStringAsString and the typed ObraPagamento
                ' setter.
                Me.[ObraPagamento] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of ObraProc. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_ObraProc] As String
        Get
            ' A null ObraProc reads as "", and writing "" back keeps it null.
            If Me.IsColumnNull(ColumnNames.ObraProc) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ObraProc)
            Else        
                ' Stored through the typed ObraProc setter after conversion by SetStringAsString.
                Me.[ObraProc] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of DataFolha. Non-empty text is parsed by SetDateTimeAsString, and an empty string
    ''' sets the column to null.
    ''' </summary>
    Public Overridable Property [s_DataFolha] As String
        Get
            ' The text form of the date comes from GetDateTimeAsString, so its format is set by
            ' the base class, not here.
            If Me.IsColumnNull(ColumnNames.DataFolha) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DataFolha)
            Else        
                ' A date parsed from text goes through the typed DataFolha setter. Nothing here
                ' compares it with the literal ValidaDadosNotNull uses.
                Me.[DataFolha] = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of TipoFolha. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_TipoFolha] As String
        Get
            ' A null TipoFolha reads as "", even though TipoFolha is one of the columns validation
            ' requires on an info.
            If Me.IsColumnNull(ColumnNames.TipoFolha) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.TipoFolha)
            Else        
                ' Non-empty text goes through SetStringAsString and the typed TipoFolha setter.
                Me.[TipoFolha] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Valor (Double). Parsing of non-empty text is done by SetDoubleAsString, and ""
    ''' means null.
    ''' </summary>
    Public Overridable Property [s_Valor] As String
        Get
            ' For example, a null Valor reads as "" rather than as a formatted zero, because the
            ' null test runs before GetDoubleAsString.
            If Me.IsColumnNull(ColumnNames.Valor) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor, ColumnNames.Valor))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Valor)
            Else        
                ' SetDoubleAsString parses the text. If it throws, no assignment happens and Valor
                ' keeps its previous value.
                Me.[Valor] = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Valor_Pag (Double). "" means null.
    ''' </summary>
    Public Overridable Property [s_Valor_Pag] As String
        Get
            ' Same ""-for-null rule as s_Valor, applied to Valor_Pag.
            If Me.IsColumnNull(ColumnNames.Valor_Pag) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Valor_Pag)
            Else        
                ' The parsed Double is stored through the typed Valor_Pag setter.
                Me.[Valor_Pag] = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of CAP. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_CAP] As String
        Get
            ' A null CAP reads as "" before GetStringAsString is reached.
            If Me.IsColumnNull(ColumnNames.CAP) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.CAP)
            Else        
                ' Me.CAP without brackets is the same property as Me.[CAP]. The brackets elsewhere
                ' only escape the identifier.
                Me.CAP = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Tipo_PD. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_Tipo_PD] As String
        Get
            ' A null Tipo_PD reads as "", whatever padding the Char column might carry when it is
            ' not null.
            If Me.IsColumnNull(ColumnNames.Tipo_PD) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Tipo_PD)
            Else        
                ' Non-empty text goes through SetStringAsString and the typed Tipo_PD setter.
                Me.[Tipo_PD] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Retencao_PD. Non-empty text is converted by SetBooleanAsString, and "" means
    ''' null.
    ''' </summary>
    Public Overridable Property [s_Retencao_PD] As String
        Get
            ' Null is answered with "" before GetBooleanAsString is called.
            If Me.IsColumnNull(ColumnNames.Retencao_PD) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Retencao_PD)
            Else        
                ' SetBooleanAsString converts the text to a Boolean, and the typed setter then
                ' writes it through SetBoolean.
                Me.[Retencao_PD] = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of CodProvDesc (Int16). "" means null.
    ''' </summary>
    Public Overridable Property [s_CodProvDesc] As String
        Get
            ' A null CodProvDesc reads as "". Otherwise GetShortAsString formats the Int16.
            If Me.IsColumnNull(ColumnNames.CodProvDesc) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.CodProvDesc)
            Else        
                ' Text becomes an Int16 through SetShortAsString and is stored through the typed
                ' CodProvDesc setter.
                Me.[CodProvDesc] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of NumProc. "" means null.
    ''' </summary>
    Public Overridable Property [s_NumProc] As String
        Get
            ' A null NumProc reads as "" before any formatting.
            If Me.IsColumnNull(ColumnNames.NumProc) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumProc)
            Else        
                ' Text becomes an Integer through SetIntegerAsString and is stored through the
                ' typed NumProc setter.
                Me.[NumProc] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Cod_pes. "" means null.
    ''' </summary>
    Public Overridable Property [s_Cod_pes] As String
        Get
            ' A null Cod_pes reads as "". GetInfoData, by contrast, copies Cod_pes without this
            ' test.
            If Me.IsColumnNull(ColumnNames.Cod_pes) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Cod_pes)
            Else        
                ' Non-empty text is converted by SetIntegerAsString and stored through the typed
                ' Cod_pes setter.
                Me.[Cod_pes] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Nome_pes. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_Nome_pes] As String
        Get
            ' A null Nome_pes reads as "", so a name that is null and one that is empty look the
            ' same here.
            If Me.IsColumnNull(ColumnNames.Nome_pes) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Nome_pes)
            Else        
                ' Nothing here enforces the 150-character parameter width. The text goes through
                ' SetStringAsString and then the typed setter.
                Me.[Nome_pes] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Reintegrado (Byte). Non-empty text is converted by SetByteAsString, and ""
    ''' means null.
    ''' </summary>
    Public Overridable Property [s_Reintegrado] As String
        Get
            ' A null Reintegrado reads as "". Otherwise GetByteAsString formats the Byte.
            If Me.IsColumnNull(ColumnNames.Reintegrado) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Reintegrado)
            Else        
                ' The converted Byte is stored through the typed Reintegrado setter, which ends in
                ' SetByte.
                Me.[Reintegrado] = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Tipo. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_Tipo] As String
        Get
            ' A null Tipo reads as "", even though Tipo is one of the four columns validation
            ' requires on an info.
            If Me.IsColumnNull(ColumnNames.Tipo) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Tipo)
            Else        
                ' Non-empty text goes through SetStringAsString and the typed Tipo setter.
                Me.[Tipo] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Ord. "" means null.
    ''' </summary>
    Public Overridable Property [s_Ord] As String
        Get
            ' A null Ord reads as "". Otherwise GetIntegerAsString formats the value.
            If Me.IsColumnNull(ColumnNames.Ord) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ord, ColumnNames.Ord))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Ord)
            Else        
                ' Text is converted by SetIntegerAsString and stored through the typed Ord setter.
                Me.[Ord] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of DescCap. An empty string is stored as null.
    ''' </summary>
    Public Overridable Property [s_DescCap] As String
        Get
            ' A null DescCap reads as "" before any field lookup.
            If Me.IsColumnNull(ColumnNames.DescCap) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DescCap)
            Else        
                ' Non-empty text goes through SetStringAsString. The 50-character parameter width
                ' is not checked here.
                Me.[DescCap] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of DataPgto. "" means null.
    ''' </summary>
    Public Overridable Property [s_DataPgto] As String
        Get
            ' A null DataPgto reads as "". Otherwise the base class formats the date.
            If Me.IsColumnNull(ColumnNames.DataPgto) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DataPgto)
            Else        
                ' The text is parsed by SetDateTimeAsString and stored through the typed DataPgto
                ' setter.
                Me.[DataPgto] = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of NumCapRH. "" means null.
    ''' </summary>
    Public Overridable Property [s_NumCapRH] As String
        Get
            ' A null NumCapRH reads as "" before GetIntegerAsString is reached.
            If Me.IsColumnNull(ColumnNames.NumCapRH) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumCapRH)
            Else        
                ' Text is converted by SetIntegerAsString and stored through the typed NumCapRH
                ' setter.
                Me.[NumCapRH] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of NumResFer. "" means null.
    ''' </summary>
    Public Overridable Property [s_NumResFer] As String
        Get
            ' A null NumResFer reads as "".
            If Me.IsColumnNull(ColumnNames.NumResFer) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumResFer)
            Else        
                ' Text is converted by SetIntegerAsString and stored through the typed NumResFer
                ' setter.
                Me.[NumResFer] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of DataAnoAqFerias. "" means null.
    ''' </summary>
    Public Overridable Property [s_DataAnoAqFerias] As String
        Get
            ' A null DataAnoAqFerias reads as "". Otherwise GetDateTimeAsString formats it.
            If Me.IsColumnNull(ColumnNames.DataAnoAqFerias) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DataAnoAqFerias)
            Else        
                ' The text is parsed by SetDateTimeAsString and stored through the typed setter.
                Me.[DataAnoAqFerias] = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of DataRetorno. "" means null.
    ''' </summary>
    Public Overridable Property [s_DataRetorno] As String
        Get
            ' A null DataRetorno reads as "" before any formatting.
            If Me.IsColumnNull(ColumnNames.DataRetorno) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DataRetorno)
            Else        
                ' The text is parsed by SetDateTimeAsString and stored through the typed
                ' DataRetorno setter.
                Me.[DataRetorno] = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of NumReintegracao. "" means null.
    ''' </summary>
    Public Overridable Property [s_NumReintegracao] As String
        Get
            ' A null NumReintegracao reads as "".
            If Me.IsColumnNull(ColumnNames.NumReintegracao) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumReintegracao)
            Else        
                ' Text is converted by SetIntegerAsString and stored through the typed
                ' NumReintegracao setter.
                Me.[NumReintegracao] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of DataRescisao. "" means null.
    ''' </summary>
    Public Overridable Property [s_DataRescisao] As String
        Get
            ' A null DataRescisao reads as "". Otherwise the base class formats the date.
            If Me.IsColumnNull(ColumnNames.DataRescisao) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DataRescisao)
            Else        
                ' The text is parsed by SetDateTimeAsString and stored through the typed
                ' DataRescisao setter.
                Me.[DataRescisao] = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of ContabilizaPagadora_CapEmp (Boolean). "" means null.
    ''' </summary>
    Public Overridable Property [s_ContabilizaPagadora_CapEmp] As String
        Get
            ' A null column reads as "" here, although GetInfoData copies this Boolean without a
            ' null test.
            If Me.IsColumnNull(ColumnNames.ContabilizaPagadora_CapEmp) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ContabilizaPagadora_CapEmp)
            Else        
                ' SetBooleanAsString converts the text, and the typed setter writes it through
                ' SetBoolean.
                Me.[ContabilizaPagadora_CapEmp] = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Tipo_RatRes. "" means null.
    ''' </summary>
    Public Overridable Property [s_Tipo_RatRes] As String
        Get
            ' A null Tipo_RatRes reads as "".
            If Me.IsColumnNull(ColumnNames.Tipo_RatRes) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Tipo_RatRes)
            Else        
                ' Text is converted by SetIntegerAsString and stored through the typed Tipo_RatRes
                ' setter.
                Me.[Tipo_RatRes] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text view of Complementar_Res. "" means null.
    ''' </summary>
    Public Overridable Property [s_Complementar_Res] As String
        Get
            ' Last text property. The same rule holds for all 34 s_ properties: a null column
            ' reads as "", and "" or Nothing written sets the column to null.
            If Me.IsColumnNull(ColumnNames.Complementar_Res) Then
                Return [String].Empty
            Else
            
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
            
            End If
        End Get
        Set(Value As String)
            If ([String].Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Complementar_Res)
            Else        
                ' Text is converted by SetIntegerAsString and stored through the typed
                ' Complementar_Res setter.
                Me.[Complementar_Res] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The clause belongs to this entity instance, so two entity instances build and cache separate
    ''' conditions.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' One WhereClause per entity, created on first use. Its cached parameters therefore persist
    ''' across queries until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passes Me, so the clause registers its conditions on this entity's Query under
                ' this entity's QuerySource.
                _whereClause = New WhereClause(Me)
            End If
	
            Return _whereClause
        End Get
    End Property	
    
    ''' <summary>
    ''' Backing field for Aggregate, which is Nothing until the first read and then reused by this
    ''' entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' One AggregateClause per entity, created on first use. It keeps its cached parameters until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Passes Me, so the aggregates are added to this entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property	
        
    ''' <summary>
    ''' Builds a positional INSERT against QuerySource from the parameters CreateParameters appends.
    ''' For example, the text begins INSERT INTO [VwContab_DecimoTerceiroLiquido]
    ''' ([Liquido],[EmpresaLot],..., and VALUES then lists 34 "?" marks.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd   As Command = New CommandClass()
        Dim colsName As StringBuilder = New StringBuilder()
        Dim colsValue As StringBuilder = New StringBuilder()
    
        ' adCmdText marks the command as literal SQL text rather than a table name or stored
        ' procedure.
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Parameters must be appended before the loop, because the INSERT text is derived from
        ' cmd.Parameters.
        CreateParameters(cmd)
        
        ' Walks the parameters in the order they were appended, which is the order
        ' CreateParameters defines.
        For Each parm As Parameter In cmd.Parameters
            ' Each name is wrapped in square brackets, so SQL Server reads it as an identifier
            ' even if it is a reserved word.
            colsName.Append("[")
            ' Replace strips every "@" in the name, not only the leading one. A parameter name
            ' must never contain "@" elsewhere, or the column name will not match.
            colsName.Append(parm.Name.Replace("@", ""))
            ' Every entry ends in a comma. The final comma is dropped after the loop by
            ' ToString(0, Length - 1).
            colsName.Append("],")
        
            ' One "?" per parameter, trimmed the same way. CreateParameters appends 34 parameters,
            ' so neither builder is empty when it is trimmed.
            colsValue.Append("?,")
        Next
        
        ' Column names and "?" placeholders are built from the same parameter list in one pass.
        ' The Nth column therefore always binds to the Nth positional value. For example,
        ' "@Liquido" becomes "[Liquido]" paired with the first "?".
        cmd.CommandText = "INSERT INTO [" & Me.QuerySource & "] " &
                        "(" & colsName.ToString(0, colsName.Length - 1) & ")" &
                        " VALUES " &
                        "(" & colsValue.ToString(0, colsValue.Length - 1) & ")  "
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Shares CreateParameters with the insert, so both commands carry the same 34 parameters in
    ''' the same order; only the statement text differs.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' GetSQLUpdate builds its text from cmd.Parameters. CreateParameters must run first, or
        ' the statement would have no columns.
        CreateParameters(cmd)
        
        ' GetSQLUpdate receives the filled parameter collection and returns the whole UPDATE text.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Builds a DELETE keyed on GetWherePrimaryKey. CreateParameters is not called here, so the
    ''' column parameters used by insert and update are not added.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim delete As StringBuilder = New StringBuilder()
        
        ' Text command, as for insert and update, so the helper's declarations and the DELETE run
        ' as literal SQL.
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' The helper's output is placed ahead of the DELETE, and &= keeps it. Both go to the
        ' server as a single text command.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        ' The row is identified only by GetWherePrimaryKey, not by the column parameters used for
        ' insert and update.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & _
                                            " WHERE " & GetWherePrimaryKey()
        
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here is the positional order of the "?" placeholders in the INSERT. A new
    ''' column must be added here, in Parameters, ColumnNames,
    ''' VwContab_DecimoTerceiroLiquidoColumnNames and MyFields, all under the same name.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        ' Position 1: binds to [Liquido] and to the first "?" of the INSERT.
        cmd.Parameters.Append(Parameters.Liquido)
        
        ' Position 2. Moving any of these lines changes which "?" the parameter fills, and the
        ' column list moves with it.
        cmd.Parameters.Append(Parameters.EmpresaLot)
        
        cmd.Parameters.Append(Parameters.EmpresaContab)
        
        cmd.Parameters.Append(Parameters.EmpresaPagamento)
        
        cmd.Parameters.Append(Parameters.EmpresaProc)
        
        ' Position 6: ObraLot, the first of the four VarChar(5) Obra parameters.
        cmd.Parameters.Append(Parameters.ObraLot)
        
        cmd.Parameters.Append(Parameters.ObraContab)
        
        cmd.Parameters.Append(Parameters.ObraPagamento)
        
        cmd.Parameters.Append(Parameters.ObraProc)
        
        ' Position 10: DataFolha, the first DateTime parameter.
        cmd.Parameters.Append(Parameters.DataFolha)
        
        cmd.Parameters.Append(Parameters.TipoFolha)
        
        ' Position 12: Valor, one of the two parameters built from DataTypeEnum.adDouble.
        cmd.Parameters.Append(Parameters.Valor)
        
        cmd.Parameters.Append(Parameters.Valor_Pag)
        
        cmd.Parameters.Append(Parameters.CAP)
        
        cmd.Parameters.Append(Parameters.Tipo_PD)
        
        ' Position 16: Retencao_PD, the first Bit parameter.
        cmd.Parameters.Append(Parameters.Retencao_PD)
        
        cmd.Parameters.Append(Parameters.CodProvDesc)
        
        cmd.Parameters.Append(Parameters.NumProc)
        
        cmd.Parameters.Append(Parameters.Cod_pes)
        
        ' Position 20: Nome_pes, the VarChar(150) parameter.
        cmd.Parameters.Append(Parameters.Nome_pes)
        
        cmd.Parameters.Append(Parameters.Reintegrado)
        
        cmd.Parameters.Append(Parameters.Tipo)
        
        cmd.Parameters.Append(Parameters.Ord)
        
        ' Position 24: DescCap.
        cmd.Parameters.Append(Parameters.DescCap)
        
        cmd.Parameters.Append(Parameters.DataPgto)
        
        cmd.Parameters.Append(Parameters.NumCapRH)
        
        cmd.Parameters.Append(Parameters.NumResFer)
        
        ' Position 28: DataAnoAqFerias.
        cmd.Parameters.Append(Parameters.DataAnoAqFerias)
        
        cmd.Parameters.Append(Parameters.DataRetorno)
        
        cmd.Parameters.Append(Parameters.NumReintegracao)
        
        cmd.Parameters.Append(Parameters.DataRescisao)
        
        ' Position 32: ContabilizaPagadora_CapEmp, the second Bit parameter.
        cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)
        
        cmd.Parameters.Append(Parameters.Tipo_RatRes)
        
        ' Position 34, the last. A column appended after it takes position 35 in both the name
        ' list and the placeholder list.
        cmd.Parameters.Append(Parameters.Complementar_Res)
        
    End Sub    
	
    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row; Index is 0-based. For
    ''' example, Index 3 means Rewind and then 3 moves, which lands on the fourth row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' An Index at or beyond RowCount moves RowCount - 1 times, leaving the cursor on the
        ' last row. With 5 rows and Index 9, 4 moves are made.
        If Index >= Me.RowCount Then
            ' Rewind first, so the number of moves is counted from the first row wherever the
            ' cursor was before.
            Me.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 moves. With zero or one row the loop body
            ' does not run, and the cursor stays where Rewind put it.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
	
        ' Zero and negative indexes both land on the first row.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If
			
        ' Reached only when 1 <= Index < RowCount, so every move lands on an existing row.
        Me.Rewind()
        ' The bound Index - 1 gives exactly Index moves. Index 1 moves once, onto the second row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub
    
    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter. A bare Throw rethrows
    ''' without resetting the stack trace.
    ''' </summary>
    Private Sub ValidaDados(objVwContab_DecimoTerceiroLiquidoInfo As VwContab_DecimoTerceiroLiquidoInfo)
        Try
            ' ValidaDadosNotNull is the only check run here, and its ExceptionValoresInvalidos
            ' reaches AddNew, Insert or Alter unchanged.
            ValidaDadosNotNull(objVwContab_DecimoTerceiroLiquidoInfo)
            
        Catch ex As Exception
            Throw 
        End Try
    End Sub
    
    ''' <summary>
    ''' Only ObraLot, DataFolha, TipoFolha and Tipo are checked here. Other columns that AddNew
    ''' copies without a null test are not validated.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVwContab_DecimoTerceiroLiquidoInfo As VwContab_DecimoTerceiroLiquidoInfo)
        ' All missing required columns are collected before anything is thrown, so one exception
        ' names every gap. For example, an info with ObraLot and Tipo left Nothing produces
        ' "ObraLot,Tipo,", including the trailing comma.
        Dim colunas As String = ""
        
        ' If the info itself is Nothing, the first member access throws a NullReferenceException.
        ' The Catch rethrows that exception instead of an ExceptionValoresInvalidos.
        Try
            
            ' Is Nothing catches only a missing reference. An ObraLot of "" passes this check.
            If objVwContab_DecimoTerceiroLiquidoInfo.ObraLot Is Nothing Then
                colunas += "ObraLot,"
            End If
        
            ' DataFolha is a DateTime, so it can never be Nothing. An unset date is detected by
            ' comparing it with a fixed date literal instead of using Is Nothing.
            If objVwContab_DecimoTerceiroLiquidoInfo.DataFolha = CDate("#12:00:00 AM#") Then
                ' Names are appended in column order, so the list always reads in the order
                ' ObraLot, DataFolha, TipoFolha, Tipo for whichever are missing.
                colunas += "DataFolha,"
            End If
        
            ' Same reference test as ObraLot, so "" or spaces are accepted.
            If objVwContab_DecimoTerceiroLiquidoInfo.TipoFolha Is Nothing Then
                colunas += "TipoFolha,"
            End If
        
            ' Last required column checked. For example, an info missing only Tipo produces
            ' "Tipo,".
            If objVwContab_DecimoTerceiroLiquidoInfo.Tipo Is Nothing Then
                colunas += "Tipo,"
            End If
        
            ' Throws only when at least one column was appended. A fully populated info passes
            ' silently.
            If colunas <> "" Then
                ' The first argument is passed empty; the column list travels in the second
                ' argument.
                Throw New ExceptionValoresInvalidos("", colunas)
            End If
        Catch ex As Exception
            Throw 
        End Try
    End Sub
    
    ''' <summary>
    ''' Adds or overwrites a row from an info object. The row is chosen by primary key, and the
    ''' cursor is left on it.
    ''' </summary>
    Public Overloads Sub AddNew(objVwContab_DecimoTerceiroLiquidoInfo As VwContab_DecimoTerceiroLiquidoInfo)
        Try
            ' Validation runs before any row is added or positioned. Invalid input therefore
            ' leaves the recordset untouched.
            ValidaDados(objVwContab_DecimoTerceiroLiquidoInfo)
            
            ' On an empty recordset the primary-key search is skipped and a new row is always
            ' appended.
            If Me.RowCount <> 0 Then
                ' A row with the same primary key is searched for first. If one is found (not
                ' EOF), the assignments below overwrite that row in place instead of adding a
                ' duplicate.
                MyBase.FindByPrimaryKey(objVwContab_DecimoTerceiroLiquidoInfo)
                If Me.DefaultView.EOF Then
                    ' Calls the base AddNew, not the overload in this class, so validation does
                    ' not run a second time.
                    MyBase.AddNew()
                End If
            Else
                ' Same base call on the empty-recordset path. No search is made, so a duplicate
                ' key cannot be detected here.
                MyBase.AddNew()
            End If
        
            ' Columns copied without an IsColumnNull test (Liquido, EmpresaLot, ObraLot,
            ' DataFolha, TipoFolha, Valor, Valor_Pag, Cod_pes, Reintegrado, Tipo, Ord, NumCapRH,
            ' NumResFer, ContabilizaPagadora_CapEmp) always receive the info's value. Their
            ' defaults are written even if the caller never set them.
            Me.Liquido = objVwContab_DecimoTerceiroLiquidoInfo.Liquido        
            Me.EmpresaLot = objVwContab_DecimoTerceiroLiquidoInfo.EmpresaLot        
            ' For nullable columns, a null on the info becomes a null on the row. Copying the
            ' typed value instead would write the type's default, such as 0 or an empty date.
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().EmpresaContab) Then
                ' When an existing row was found, this clears its previous value, so the row
                ' matches the info for this column instead of keeping old data.
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().EmpresaContab)
            Else
                ' Reached only when the info reports a value. The Int16 is written through the
                ' typed EmpresaContab setter.
                Me.EmpresaContab = objVwContab_DecimoTerceiroLiquidoInfo.EmpresaContab
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().EmpresaPagamento) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().EmpresaPagamento)
            Else
                Me.EmpresaPagamento = objVwContab_DecimoTerceiroLiquidoInfo.EmpresaPagamento
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().EmpresaProc) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().EmpresaProc)
            Else
                Me.EmpresaProc = objVwContab_DecimoTerceiroLiquidoInfo.EmpresaProc
            End If
            ' ObraLot is non-Nothing here because ValidaDados passed, so the typed setter receives
            ' a real string.
            Me.ObraLot = objVwContab_DecimoTerceiroLiquidoInfo.ObraLot        
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().ObraContab) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().ObraContab)
            Else
                Me.ObraContab = objVwContab_DecimoTerceiroLiquidoInfo.ObraContab
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().ObraPagamento) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().ObraPagamento)
            Else
                Me.ObraPagamento = objVwContab_DecimoTerceiroLiquidoInfo.ObraPagamento
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().ObraProc) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().ObraProc)
            Else
                Me.ObraProc = objVwContab_DecimoTerceiroLiquidoInfo.ObraProc
            End If
            ' DataFolha differs from the validation literal here, because a match would already
            ' have thrown in ValidaDadosNotNull.
            Me.DataFolha = objVwContab_DecimoTerceiroLiquidoInfo.DataFolha        
            ' TipoFolha is non-Nothing here, for the same reason as ObraLot.
            Me.TipoFolha = objVwContab_DecimoTerceiroLiquidoInfo.TipoFolha        
            Me.Valor = objVwContab_DecimoTerceiroLiquidoInfo.Valor        
            Me.Valor_Pag = objVwContab_DecimoTerceiroLiquidoInfo.Valor_Pag        
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().CAP) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().CAP)
            Else
                Me.CAP = objVwContab_DecimoTerceiroLiquidoInfo.CAP
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Tipo_PD) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Tipo_PD)
            Else
                Me.Tipo_PD = objVwContab_DecimoTerceiroLiquidoInfo.Tipo_PD
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Retencao_PD) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Retencao_PD)
            Else
                Me.Retencao_PD = objVwContab_DecimoTerceiroLiquidoInfo.Retencao_PD
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().CodProvDesc) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().CodProvDesc)
            Else
                Me.CodProvDesc = objVwContab_DecimoTerceiroLiquidoInfo.CodProvDesc
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().NumProc) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().NumProc)
            Else
                Me.NumProc = objVwContab_DecimoTerceiroLiquidoInfo.NumProc
            End If
            ' Cod_pes is written without a null test, so on an overwritten row the info's value
            ' replaces the old one even when the caller never set it.
            Me.Cod_pes = objVwContab_DecimoTerceiroLiquidoInfo.Cod_pes        
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Nome_pes) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Nome_pes)
            Else
                Me.Nome_pes = objVwContab_DecimoTerceiroLiquidoInfo.Nome_pes
            End If
            Me.Reintegrado = objVwContab_DecimoTerceiroLiquidoInfo.Reintegrado        
            ' Tipo is non-Nothing here, because validation rejected an info without it.
            Me.Tipo = objVwContab_DecimoTerceiroLiquidoInfo.Tipo        
            Me.Ord = objVwContab_DecimoTerceiroLiquidoInfo.Ord        
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DescCap) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DescCap)
            Else
                Me.DescCap = objVwContab_DecimoTerceiroLiquidoInfo.DescCap
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataPgto) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataPgto)
            Else
                Me.DataPgto = objVwContab_DecimoTerceiroLiquidoInfo.DataPgto
            End If
            Me.NumCapRH = objVwContab_DecimoTerceiroLiquidoInfo.NumCapRH        
            Me.NumResFer = objVwContab_DecimoTerceiroLiquidoInfo.NumResFer        
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataAnoAqFerias) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataAnoAqFerias)
            Else
                Me.DataAnoAqFerias = objVwContab_DecimoTerceiroLiquidoInfo.DataAnoAqFerias
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataRetorno) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataRetorno)
            Else
                Me.DataRetorno = objVwContab_DecimoTerceiroLiquidoInfo.DataRetorno
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().NumReintegracao) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().NumReintegracao)
            Else
                Me.NumReintegracao = objVwContab_DecimoTerceiroLiquidoInfo.NumReintegracao
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataRescisao) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().DataRescisao)
            Else
                Me.DataRescisao = objVwContab_DecimoTerceiroLiquidoInfo.DataRescisao
            End If
            ' Last column copied without a null test. The remaining two columns are null-tested.
            Me.ContabilizaPagadora_CapEmp = objVwContab_DecimoTerceiroLiquidoInfo.ContabilizaPagadora_CapEmp        
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Tipo_RatRes) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Tipo_RatRes)
            Else
                Me.Tipo_RatRes = objVwContab_DecimoTerceiroLiquidoInfo.Tipo_RatRes
            End If
            If objVwContab_DecimoTerceiroLiquidoInfo.IsColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Complementar_Res) Then
                MyBase.SetColumnNull(objVwContab_DecimoTerceiroLiquidoInfo.ColumnNames().Complementar_Res)
            Else
                Me.Complementar_Res = objVwContab_DecimoTerceiroLiquidoInfo.Complementar_Res
            End If
            
        Catch ex As Exception
            ' Exceptions from validation, FindByPrimaryKey or any setter leave here. Values copied
            ' before the failure stay on the row, because nothing in this method undoes them.
            Throw 
        End Try
    End Sub
    
    ''' <summary>
    ''' Validation gate in front of the base Insert. The info is not copied onto the loaded
    ''' recordset by this method.
    ''' </summary>
    Public Overloads Sub Insert(objVwContab_DecimoTerceiroLiquidoInfo As VwContab_DecimoTerceiroLiquidoInfo)
        Try
            ' Validation must pass before the base insert sees the info. A missing required column
            ' stops the call before any command is built.
            ValidaDados(objVwContab_DecimoTerceiroLiquidoInfo)
        
            MyBase.Insert(objVwContab_DecimoTerceiroLiquidoInfo)
            
        Catch ex As Exception
            Throw 
        End Try
    End Sub
    
    ''' <summary>
    ''' Validation gate in front of the base Alter. It uses the same four required columns as
    ''' Insert.
    ''' </summary>
    Public Sub Alter(objVwContab_DecimoTerceiroLiquidoInfo As VwContab_DecimoTerceiroLiquidoInfo)
        Try
            ' Same gate as Insert: a validation failure means the base update never runs.
            ValidaDados(objVwContab_DecimoTerceiroLiquidoInfo)
        
            MyBase.Alter(objVwContab_DecimoTerceiroLiquidoInfo)
        
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Deletes the row under the cursor: it takes a snapshot with GetInfoData and passes that
    ''' snapshot to the overload below.
    ''' </summary>
    Public Overloads Sub Delete()
        Try
            ' At BOF or EOF this snapshot holds only default values, and it is still passed on to
            ' the delete.
            Dim objVwContab_DecimoTerceiroLiquidoInfo As VwContab_DecimoTerceiroLiquidoInfo = GetInfoData()
            
            ' Me.Delete picks the overload taking an info. That overload runs the base delete and
            ' then removes the matching loaded row.
            Me.Delete(objVwContab_DecimoTerceiroLiquidoInfo)
	
        Catch ex As Exception
            Throw
        End Try
    End Sub
        
    ''' <summary>
    ''' Deletes through the base class first; the loaded recordset is adjusted only afterwards.
    ''' </summary>
    Public Overloads Sub Delete(objVwContab_DecimoTerceiroLiquidoInfo As VwContab_DecimoTerceiroLiquidoInfo)
        Dim objVwContab_DecimoTerceiroLiquido As VwContab_DecimoTerceiroLiquido = New VwContab_DecimoTerceiroLiquido()
	
        Try
            
            ' Runs first. If it throws, the Catch rethrows before the recordset is searched, so
            ' the loaded rows stay as they were.
            MyBase.Delete(objVwContab_DecimoTerceiroLiquidoInfo)
            
            ' The in-memory recordset is only adjusted when rows are loaded. On an empty recordset
            ' only the base delete runs.
            If Me.RowCount <> 0 Then
                ' The find below moves the cursor and may change the filter, so position and
                ' filter are saved first and restored afterwards. If the find or the delete
                ' throws, the restore is not reached.
                ArmazenarPosicaoEFiltro()
            
                ' A second name for the same reference, so FindByPrimaryKey searches with the very
                ' info the base delete received.
                Dim objVwContab_DecimoTerceiroLiquidoInfoFind As VwContab_DecimoTerceiroLiquidoInfo = objVwContab_DecimoTerceiroLiquidoInfo

                Me.FindByPrimaryKey(objVwContab_DecimoTerceiroLiquidoInfoFind)
            
                ' EOF means no loaded row matches the key, and then nothing in memory is removed.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the acceptance to the single
                    ' current row.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
                ' Restores the position and filter saved by ArmazenarPosicaoEFiltro, which runs
                ' only on this non-empty path.
                RestaurarPosicaoFiltro()
            End If
            
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Returns a new info object on every call. With no current row it yields one holding
    ''' only default values.
    ''' </summary>
    Public Function GetInfoData() As VwContab_DecimoTerceiroLiquidoInfo
        Dim objVwContab_DecimoTerceiroLiquidoInfo as New VwContab_DecimoTerceiroLiquidoInfo()
        
        ' Copying is skipped when the view is at BOF or EOF, that is, when there is no
        ' current row. Otherwise a populated info is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            
            ' These columns are copied without a null test, like their counterparts in AddNew.
            objVwContab_DecimoTerceiroLiquidoInfo.Liquido = Me.Liquido
            ' EmpresaLot is read without a null test on both copy paths.
            objVwContab_DecimoTerceiroLiquidoInfo.EmpresaLot = Me.EmpresaLot
            ' A nullable column that is null on the current row is not copied, so the info keeps
            ' that field's default.
            If Not Me.IsColumnNull(ColumnNames.EmpresaContab) Then
                objVwContab_DecimoTerceiroLiquidoInfo.EmpresaContab = Me.EmpresaContab
            End If
            
            If Not Me.IsColumnNull(ColumnNames.EmpresaPagamento) Then
                objVwContab_DecimoTerceiroLiquidoInfo.EmpresaPagamento = Me.EmpresaPagamento
            End If
            
            If Not Me.IsColumnNull(ColumnNames.EmpresaProc) Then
                objVwContab_DecimoTerceiroLiquidoInfo.EmpresaProc = Me.EmpresaProc
            End If
            
            ' Read through the typed getter without an IsColumnNull test, so a null ObraLot on the
            ' row is converted by GetString rather than skipped.
            objVwContab_DecimoTerceiroLiquidoInfo.ObraLot = Me.ObraLot
            If Not Me.IsColumnNull(ColumnNames.ObraContab) Then
                objVwContab_DecimoTerceiroLiquidoInfo.ObraContab = Me.ObraContab
            End If
            
            If Not Me.IsColumnNull(ColumnNames.ObraPagamento) Then
                objVwContab_DecimoTerceiroLiquidoInfo.ObraPagamento = Me.ObraPagamento
            End If
            
            If Not Me.IsColumnNull(ColumnNames.ObraProc) Then
                objVwContab_DecimoTerceiroLiquidoInfo.ObraProc = Me.ObraProc
            End If
            
            ' DataFolha is copied without a null test. A null on the row reaches the info as
            ' whatever GetDateTime returns for it.
            objVwContab_DecimoTerceiroLiquidoInfo.DataFolha = Me.DataFolha
            ' TipoFolha is copied without a null test, like ObraLot.
            objVwContab_DecimoTerceiroLiquidoInfo.TipoFolha = Me.TipoFolha
            objVwContab_DecimoTerceiroLiquidoInfo.Valor = Me.Valor
            objVwContab_DecimoTerceiroLiquidoInfo.Valor_Pag = Me.Valor_Pag
            If Not Me.IsColumnNull(ColumnNames.CAP) Then
                objVwContab_DecimoTerceiroLiquidoInfo.CAP = Me.CAP
            End If
            
            If Not Me.IsColumnNull(ColumnNames.Tipo_PD) Then
                objVwContab_DecimoTerceiroLiquidoInfo.Tipo_PD = Me.Tipo_PD
            End If
            
            If Not Me.IsColumnNull(ColumnNames.Retencao_PD) Then
                objVwContab_DecimoTerceiroLiquidoInfo.Retencao_PD = Me.Retencao_PD
            End If
            
            If Not Me.IsColumnNull(ColumnNames.CodProvDesc) Then
                objVwContab_DecimoTerceiroLiquidoInfo.CodProvDesc = Me.CodProvDesc
            End If
            
            If Not Me.IsColumnNull(ColumnNames.NumProc) Then
                objVwContab_DecimoTerceiroLiquidoInfo.NumProc = Me.NumProc
            End If
            
            ' Cod_pes is copied without a null test, unlike the Nome_pes that follows.
            objVwContab_DecimoTerceiroLiquidoInfo.Cod_pes = Me.Cod_pes
            If Not Me.IsColumnNull(ColumnNames.Nome_pes) Then
                objVwContab_DecimoTerceiroLiquidoInfo.Nome_pes = Me.Nome_pes
            End If
            
            ' Reintegrado, Tipo and Ord are copied in a row without null tests.
            objVwContab_DecimoTerceiroLiquidoInfo.Reintegrado = Me.Reintegrado
            objVwContab_DecimoTerceiroLiquidoInfo.Tipo = Me.Tipo
            objVwContab_DecimoTerceiroLiquidoInfo.Ord = Me.Ord
            If Not Me.IsColumnNull(ColumnNames.DescCap) Then
                objVwContab_DecimoTerceiroLiquidoInfo.DescCap = Me.DescCap
            End If
            
            If Not Me.IsColumnNull(ColumnNames.DataPgto) Then
                objVwContab_DecimoTerceiroLiquidoInfo.DataPgto = Me.DataPgto
            End If
            
            objVwContab_DecimoTerceiroLiquidoInfo.NumCapRH = Me.NumCapRH
            objVwContab_DecimoTerceiroLiquidoInfo.NumResFer = Me.NumResFer
            If Not Me.IsColumnNull(ColumnNames.DataAnoAqFerias) Then
                objVwContab_DecimoTerceiroLiquidoInfo.DataAnoAqFerias = Me.DataAnoAqFerias
            End If
            
            If Not Me.IsColumnNull(ColumnNames.DataRetorno) Then
                objVwContab_DecimoTerceiroLiquidoInfo.DataRetorno = Me.DataRetorno
            End If
            
            If Not Me.IsColumnNull(ColumnNames.NumReintegracao) Then
                objVwContab_DecimoTerceiroLiquidoInfo.NumReintegracao = Me.NumReintegracao
            End If
            
            If Not Me.IsColumnNull(ColumnNames.DataRescisao) Then
                objVwContab_DecimoTerceiroLiquidoInfo.DataRescisao = Me.DataRescisao
            End If
            
            ' ContabilizaPagadora_CapEmp is copied without a null test, unlike the other Boolean,
            ' Retencao_PD.
            objVwContab_DecimoTerceiroLiquidoInfo.ContabilizaPagadora_CapEmp = Me.ContabilizaPagadora_CapEmp
            If Not Me.IsColumnNull(ColumnNames.Tipo_RatRes) Then
                objVwContab_DecimoTerceiroLiquidoInfo.Tipo_RatRes = Me.Tipo_RatRes
            End If
            
            If Not Me.IsColumnNull(ColumnNames.Complementar_Res) Then
                objVwContab_DecimoTerceiroLiquidoInfo.Complementar_Res = Me.Complementar_Res
            End If
            
        End If
        
        ' The returned info holds copied values, so moving the cursor later does not change what
        ' it contains.
        Return objVwContab_DecimoTerceiroLiquidoInfo
    End Function
	
    ''' <summary>
    ''' Parameter definitions shared by commands, where parameters and aggregate parameters. Each
    ''' getter calls the factory again on every access, so a parameter appended to one command is
    ''' not the object held by another.
    ''' </summary>
    <ComVisible(false)>Public Class Parameters
        
        
        ''' <summary>
        ''' Size 0 is used for fixed-width types. SqlDbType values mirror the property types: Int
        ''' for Integer, SmallInt for Int16, TinyInt for Byte, Bit for Boolean.
        ''' </summary>
        Public Shared ReadOnly Property [Liquido] As UAUADODB.Parameter
            Get
                ' The name after "@" must match the column name exactly, because GetInsertCommand
                ' strips the "@" to form the INSERT column.
                Return UAUADODBUtil.CriaADODBAParameter("@Liquido", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [EmpresaLot] As UAUADODB.Parameter
            Get
                ' SmallInt for the Int16 EmpresaLot property. Each read builds a new parameter
                ' object.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [EmpresaContab] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [EmpresaPagamento] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [EmpresaProc] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [ObraLot] As UAUADODB.Parameter
            Get
                ' The Obra columns are declared as VarChar of 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property [ObraContab] As UAUADODB.Parameter
            Get
                ' Same VarChar(5) shape as ObraLot. The four Obra parameters differ only in name.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property [ObraPagamento] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property [ObraProc] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property [DataFolha] As UAUADODB.Parameter
            Get
                ' DateTime with size 0. The where and aggregate tear-offs use this definition for
                ' DataFolha.
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [TipoFolha] As UAUADODB.Parameter
            Get
                ' VarChar of 15, the only text parameter of that width.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", SqlDbType.VarChar, 15)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Valor] As UAUADODB.Parameter
            Get
                ' Valor and Valor_Pag use the overload taking an ADO DataTypeEnum and two extra
                ' arguments, not SqlDbType and a size.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor", DataTypeEnum.adDouble,  18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Valor_Pag] As UAUADODB.Parameter
            Get
                ' Same arguments as Valor apart from the name.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", DataTypeEnum.adDouble,  18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property [CAP] As UAUADODB.Parameter
            Get
                ' VarChar of 30, the same width as Tipo.
                Return UAUADODBUtil.CriaADODBAParameter("@CAP", SqlDbType.VarChar, 30)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Tipo_PD] As UAUADODB.Parameter
            Get
                ' Tipo_PD is declared as Char, not VarChar like the other text columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", SqlDbType.Char, 30)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Retencao_PD] As UAUADODB.Parameter
            Get
                ' Bit for the Boolean Retencao_PD property.
                Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", SqlDbType.Bit, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [CodProvDesc] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [NumProc] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Cod_pes] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Nome_pes] As UAUADODB.Parameter
            Get
                ' VarChar of 150, the widest parameter here.
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Reintegrado] As UAUADODB.Parameter
            Get
                ' TinyInt for the Byte Reintegrado property.
                Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Tipo] As UAUADODB.Parameter
            Get
                ' VarChar of 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo", SqlDbType.VarChar, 30)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Ord] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ord", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [DescCap] As UAUADODB.Parameter
            Get
                ' VarChar of 50.
                Return UAUADODBUtil.CriaADODBAParameter("@DescCap", SqlDbType.VarChar, 50)
            End Get
        End Property
        
        Public Shared ReadOnly Property [DataPgto] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [NumCapRH] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [NumResFer] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [DataAnoAqFerias] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [DataRetorno] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [NumReintegracao] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [DataRescisao] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [ContabilizaPagadora_CapEmp] As UAUADODB.Parameter
            Get
                ' Bit for the Boolean ContabilizaPagadora_CapEmp property.
                Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Tipo_RatRes] As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property [Complementar_Res] As UAUADODB.Parameter
            Get
                ' Int for the Integer Complementar_Res property. This is the last definition and
                ' the one appended at position 34.
                Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", SqlDbType.Int, 0)
            End Get
        End Property
        
    End Class
    
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is Nothing until that method first runs.
    ''' </summary>
    Private colvwContab_DecimoTerceiroLiquidoColumnNames  As VwContab_DecimoTerceiroLiquidoColumnNames
        
    ''' <summary>
    ''' COM clients read column names through this class. ColumnNames holds Const members and is
    ''' hidden from COM.
    ''' </summary>
    <ComClass()>
        Public Class VwContab_DecimoTerceiroLiquidoColumnNames
    
        ''' <summary>
        ''' Returns a literal rather than ColumnNames.Liquido, so a renamed column must be changed
        ''' in both classes.
        ''' </summary>
        Public ReadOnly Property [Liquido] As String
            Get
                Return "Liquido"
            End Get
        End Property
        
        Public ReadOnly Property [EmpresaLot] As String
            Get
                Return "EmpresaLot"
            End Get
        End Property
        
        Public ReadOnly Property [EmpresaContab] As String
            Get
                Return "EmpresaContab"
            End Get
        End Property
        
        Public ReadOnly Property [EmpresaPagamento] As String
            Get
                Return "EmpresaPagamento"
            End Get
        End Property
        
        Public ReadOnly Property [EmpresaProc] As String
            Get
                Return "EmpresaProc"
            End Get
        End Property
        
        Public ReadOnly Property [ObraLot] As String
            Get
                Return "ObraLot"
            End Get
        End Property
        
        Public ReadOnly Property [ObraContab] As String
            Get
                Return "ObraContab"
            End Get
        End Property
        
        Public ReadOnly Property [ObraPagamento] As String
            Get
                Return "ObraPagamento"
            End Get
        End Property
        
        Public ReadOnly Property [ObraProc] As String
            Get
                Return "ObraProc"
            End Get
        End Property
        
        Public ReadOnly Property [DataFolha] As String
            Get
                Return "DataFolha"
            End Get
        End Property
        
        Public ReadOnly Property [TipoFolha] As String
            Get
                Return "TipoFolha"
            End Get
        End Property
        
        Public ReadOnly Property [Valor] As String
            Get
                Return "Valor"
            End Get
        End Property
        
        Public ReadOnly Property [Valor_Pag] As String
            Get
                Return "Valor_Pag"
            End Get
        End Property
        
        Public ReadOnly Property [CAP] As String
            Get
                Return "CAP"
            End Get
        End Property
        
        Public ReadOnly Property [Tipo_PD] As String
            Get
                Return "Tipo_PD"
            End Get
        End Property
        
        Public ReadOnly Property [Retencao_PD] As String
            Get
                Return "Retencao_PD"
            End Get
        End Property
        
        Public ReadOnly Property [CodProvDesc] As String
            Get
                Return "CodProvDesc"
            End Get
        End Property
        
        Public ReadOnly Property [NumProc] As String
            Get
                Return "NumProc"
            End Get
        End Property
        
        Public ReadOnly Property [Cod_pes] As String
            Get
                Return "Cod_pes"
            End Get
        End Property
        
        Public ReadOnly Property [Nome_pes] As String
            Get
                Return "Nome_pes"
            End Get
        End Property
        
        Public ReadOnly Property [Reintegrado] As String
            Get
                Return "Reintegrado"
            End Get
        End Property
        
        Public ReadOnly Property [Tipo] As String
            Get
                Return "Tipo"
            End Get
        End Property
        
        Public ReadOnly Property [Ord] As String
            Get
                Return "Ord"
            End Get
        End Property
        
        Public ReadOnly Property [DescCap] As String
            Get
                Return "DescCap"
            End Get
        End Property
        
        Public ReadOnly Property [DataPgto] As String
            Get
                Return "DataPgto"
            End Get
        End Property
        
        Public ReadOnly Property [NumCapRH] As String
            Get
                Return "NumCapRH"
            End Get
        End Property
        
        Public ReadOnly Property [NumResFer] As String
            Get
                Return "NumResFer"
            End Get
        End Property
        
        Public ReadOnly Property [DataAnoAqFerias] As String
            Get
                Return "DataAnoAqFerias"
            End Get
        End Property
        
        Public ReadOnly Property [DataRetorno] As String
            Get
                Return "DataRetorno"
            End Get
        End Property
        
        Public ReadOnly Property [NumReintegracao] As String
            Get
                Return "NumReintegracao"
            End Get
        End Property
        
        Public ReadOnly Property [DataRescisao] As String
            Get
                Return "DataRescisao"
            End Get
        End Property
        
        Public ReadOnly Property [ContabilizaPagadora_CapEmp] As String
            Get
                Return "ContabilizaPagadora_CapEmp"
            End Get
        End Property
        
        Public ReadOnly Property [Tipo_RatRes] As String
            Get
                Return "Tipo_RatRes"
            End Get
        End Property
        
        Public ReadOnly Property [Complementar_Res] As String
            Get
                ' Last of the 34 COM-visible names, matching the last constant in ColumnNames.
                Return "Complementar_Res"
            End Get
        End Property
        
    End Class
    
    ''' <summary>
    ''' Compile-time constants for use from .NET code. Each value must match the column name in the
    ''' view exactly.
    ''' </summary>
    <ComVisible(false)>Public Class ColumnNames
        
        ''' <summary>
        ''' Used by the s_ properties, GetInfoData and both tear-off classes. The typed properties
        ''' pass their own literals, and AddNew uses the info's ColumnNames().
        ''' </summary>
        Public Const [Liquido] As String = "Liquido"
        Public Const [EmpresaLot] As String = "EmpresaLot"
        Public Const [EmpresaContab] As String = "EmpresaContab"
        Public Const [EmpresaPagamento] As String = "EmpresaPagamento"
        Public Const [EmpresaProc] As String = "EmpresaProc"
        Public Const [ObraLot] As String = "ObraLot"
        Public Const [ObraContab] As String = "ObraContab"
        Public Const [ObraPagamento] As String = "ObraPagamento"
        Public Const [ObraProc] As String = "ObraProc"
        Public Const [DataFolha] As String = "DataFolha"
        Public Const [TipoFolha] As String = "TipoFolha"
        Public Const [Valor] As String = "Valor"
        Public Const [Valor_Pag] As String = "Valor_Pag"
        Public Const [CAP] As String = "CAP"
        Public Const [Tipo_PD] As String = "Tipo_PD"
        Public Const [Retencao_PD] As String = "Retencao_PD"
        Public Const [CodProvDesc] As String = "CodProvDesc"
        Public Const [NumProc] As String = "NumProc"
        Public Const [Cod_pes] As String = "Cod_pes"
        Public Const [Nome_pes] As String = "Nome_pes"
        Public Const [Reintegrado] As String = "Reintegrado"
        Public Const [Tipo] As String = "Tipo"
        Public Const [Ord] As String = "Ord"
        Public Const [DescCap] As String = "DescCap"
        Public Const [DataPgto] As String = "DataPgto"
        Public Const [NumCapRH] As String = "NumCapRH"
        Public Const [NumResFer] As String = "NumResFer"
        Public Const [DataAnoAqFerias] As String = "DataAnoAqFerias"
        Public Const [DataRetorno] As String = "DataRetorno"
        Public Const [NumReintegracao] As String = "NumReintegracao"
        Public Const [DataRescisao] As String = "DataRescisao"
        Public Const [ContabilizaPagadora_CapEmp] As String = "ContabilizaPagadora_CapEmp"
        Public Const [Tipo_RatRes] As String = "Tipo_RatRes"
        Public Const [Complementar_Res] As String = "Complementar_Res"
        
    End Class
    
    ''' <summary>
    ''' Declares one Field slot per column for the accessors to hand to GetField. Nothing in this
    ''' class assigns them.
    ''' </summary>
    Private Class MyFields
        
        public Property [Liquido] As UAUADODB.Field 
        public Property [EmpresaLot] As UAUADODB.Field 
        public Property [EmpresaContab] As UAUADODB.Field 
        public Property [EmpresaPagamento] As UAUADODB.Field 
        public Property [EmpresaProc] As UAUADODB.Field 
        public Property [ObraLot] As UAUADODB.Field 
        public Property [ObraContab] As UAUADODB.Field 
        public Property [ObraPagamento] As UAUADODB.Field 
        public Property [ObraProc] As UAUADODB.Field 
        public Property [DataFolha] As UAUADODB.Field 
        public Property [TipoFolha] As UAUADODB.Field 
        public Property [Valor] As UAUADODB.Field 
        public Property [Valor_Pag] As UAUADODB.Field 
        public Property [CAP] As UAUADODB.Field 
        public Property [Tipo_PD] As UAUADODB.Field 
        public Property [Retencao_PD] As UAUADODB.Field 
        public Property [CodProvDesc] As UAUADODB.Field 
        public Property [NumProc] As UAUADODB.Field 
        public Property [Cod_pes] As UAUADODB.Field 
        public Property [Nome_pes] As UAUADODB.Field 
        public Property [Reintegrado] As UAUADODB.Field 
        public Property [Tipo] As UAUADODB.Field 
        public Property [Ord] As UAUADODB.Field 
        public Property [DescCap] As UAUADODB.Field 
        public Property [DataPgto] As UAUADODB.Field 
        public Property [NumCapRH] As UAUADODB.Field 
        public Property [NumResFer] As UAUADODB.Field 
        public Property [DataAnoAqFerias] As UAUADODB.Field 
        public Property [DataRetorno] As UAUADODB.Field 
        public Property [NumReintegracao] As UAUADODB.Field 
        public Property [DataRescisao] As UAUADODB.Field 
        public Property [ContabilizaPagadora_CapEmp] As UAUADODB.Field 
        public Property [Tipo_RatRes] As UAUADODB.Field 
        public Property [Complementar_Res] As UAUADODB.Field 
    End Class
    
    ''' <summary>
    ''' Filter builder bound to one entity. Each column property registers an equality condition on
    ''' that entity's query.
    ''' </summary>
    <ComVisible(false)>Public Class WhereClause
    
        ''' <summary>
        ''' Keeps the entity so that every tear-off getter can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
        	
        ''' <summary>
        ''' A single tear-off per clause, created on first read. Every cached column property routes
        ''' through it.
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
        ''' Every property getter here creates a new WhereParameter and registers it on the query.
        ''' Reading the same property twice adds two conditions, which allows more than one
        ''' condition on a column.
        ''' </summary>
        <ComVisible(false)>Public Class TearOffWhereParameter
            ''' <summary>
            ''' Keeps the owning clause so that the getters can reach the entity through
            ''' _clause._entity.
            ''' </summary>
            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub
        	
		
            Public ReadOnly Property [Liquido]() As WhereParameter 
                Get
                    ' The operand starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' the condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaLot]() As WhereParameter 
                Get
                    ' Parameters.EmpresaLot supplies a fresh SmallInt parameter, so each condition
                    ' gets its own parameter object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
                    ' QuerySource goes in with each condition, tying the column to the view this
                    ' entity reads.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaContab]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaPagamento]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaProc]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraLot]() As WhereParameter 
                Get
                    ' The condition starts from the VarChar(5) ObraLot definition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraContab]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraPagamento]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraProc]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataFolha]() As WhereParameter 
                Get
                    ' While the operand stays Equal, only rows whose DataFolha equals the given
                    ' value, time included, match.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [TipoFolha]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Valor]() As WhereParameter 
                Get
                    ' With the Equal operand a Double is compared exactly, so for example 0.1 and
                    ' 0.10000001 do not match.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Valor_Pag]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [CAP]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Tipo_PD]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Retencao_PD]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [CodProvDesc]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumProc]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Cod_pes]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Nome_pes]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Reintegrado]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Tipo]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Ord]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DescCap]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataPgto]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumCapRH]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumResFer]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataAnoAqFerias]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataRetorno]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumReintegracao]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataRescisao]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ContabilizaPagadora_CapEmp]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Tipo_RatRes]() As WhereParameter 
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Complementar_Res]() As WhereParameter 
                Get
                    ' Last tear-off property. Each column has one here and one cached counterpart
                    ' in WhereClause.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor, and every getter reaches the entity through it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
	
        ''' <summary>
        ''' Cached: the first read registers the condition through TearOff, and later reads return
        ''' the same object. Repeated use therefore configures one condition instead of adding more.
        ''' </summary>
        Public ReadOnly Property [Liquido]() As WhereParameter 
            Get
                ' Nothing marks a column with no cached condition, either before the first read or
                ' after WhereClauseReset.
                If _Liquido_W Is Nothing Then
                    _Liquido_W = TearOff.[Liquido]
                End If
                Return _Liquido_W
            End Get
        End Property
       	
        ''' <summary>
        ''' For example, reading Where.EmpresaLot three times registers one condition, while reading
        ''' Where.TearOff.EmpresaLot three times registers three.
        ''' </summary>
        Public ReadOnly Property [EmpresaLot]() As WhereParameter 
            Get
                If _EmpresaLot_W Is Nothing Then
                    _EmpresaLot_W = TearOff.[EmpresaLot]
                End If
                Return _EmpresaLot_W
            End Get
        End Property
       	
        Public ReadOnly Property [EmpresaContab]() As WhereParameter 
            Get
                If _EmpresaContab_W Is Nothing Then
                    _EmpresaContab_W = TearOff.[EmpresaContab]
                End If
                Return _EmpresaContab_W
            End Get
        End Property
       	
        Public ReadOnly Property [EmpresaPagamento]() As WhereParameter 
            Get
                If _EmpresaPagamento_W Is Nothing Then
                    _EmpresaPagamento_W = TearOff.[EmpresaPagamento]
                End If
                Return _EmpresaPagamento_W
            End Get
        End Property
       	
        Public ReadOnly Property [EmpresaProc]() As WhereParameter 
            Get
                If _EmpresaProc_W Is Nothing Then
                    _EmpresaProc_W = TearOff.[EmpresaProc]
                End If
                Return _EmpresaProc_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraLot]() As WhereParameter 
            Get
                If _ObraLot_W Is Nothing Then
                    _ObraLot_W = TearOff.[ObraLot]
                End If
                Return _ObraLot_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraContab]() As WhereParameter 
            Get
                If _ObraContab_W Is Nothing Then
                    _ObraContab_W = TearOff.[ObraContab]
                End If
                Return _ObraContab_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraPagamento]() As WhereParameter 
            Get
                If _ObraPagamento_W Is Nothing Then
                    _ObraPagamento_W = TearOff.[ObraPagamento]
                End If
                Return _ObraPagamento_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraProc]() As WhereParameter 
            Get
                If _ObraProc_W Is Nothing Then
                    _ObraProc_W = TearOff.[ObraProc]
                End If
                Return _ObraProc_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataFolha]() As WhereParameter 
            Get
                ' A second, separate condition on DataFolha can come only from TearOff.DataFolha,
                ' since this property returns the first condition on every later read.
                If _DataFolha_W Is Nothing Then
                    _DataFolha_W = TearOff.[DataFolha]
                End If
                Return _DataFolha_W
            End Get
        End Property
       	
        Public ReadOnly Property [TipoFolha]() As WhereParameter 
            Get
                If _TipoFolha_W Is Nothing Then
                    _TipoFolha_W = TearOff.[TipoFolha]
                End If
                Return _TipoFolha_W
            End Get
        End Property
       	
        Public ReadOnly Property [Valor]() As WhereParameter 
            Get
                If _Valor_W Is Nothing Then
                    _Valor_W = TearOff.[Valor]
                End If
                Return _Valor_W
            End Get
        End Property
       	
        Public ReadOnly Property [Valor_Pag]() As WhereParameter 
            Get
                If _Valor_Pag_W Is Nothing Then
                    _Valor_Pag_W = TearOff.[Valor_Pag]
                End If
                Return _Valor_Pag_W
            End Get
        End Property
       	
        Public ReadOnly Property [CAP]() As WhereParameter 
            Get
                If _CAP_W Is Nothing Then
                    _CAP_W = TearOff.[CAP]
                End If
                Return _CAP_W
            End Get
        End Property
       	
        Public ReadOnly Property [Tipo_PD]() As WhereParameter 
            Get
                If _Tipo_PD_W Is Nothing Then
                    _Tipo_PD_W = TearOff.[Tipo_PD]
                End If
                Return _Tipo_PD_W
            End Get
        End Property
       	
        Public ReadOnly Property [Retencao_PD]() As WhereParameter 
            Get
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.[Retencao_PD]
                End If
                Return _Retencao_PD_W
            End Get
        End Property
       	
        Public ReadOnly Property [CodProvDesc]() As WhereParameter 
            Get
                If _CodProvDesc_W Is Nothing Then
                    _CodProvDesc_W = TearOff.[CodProvDesc]
                End If
                Return _CodProvDesc_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumProc]() As WhereParameter 
            Get
                If _NumProc_W Is Nothing Then
                    _NumProc_W = TearOff.[NumProc]
                End If
                Return _NumProc_W
            End Get
        End Property
       	
        Public ReadOnly Property [Cod_pes]() As WhereParameter 
            Get
                If _Cod_pes_W Is Nothing Then
                    _Cod_pes_W = TearOff.[Cod_pes]
                End If
                Return _Cod_pes_W
            End Get
        End Property
       	
        Public ReadOnly Property [Nome_pes]() As WhereParameter 
            Get
                If _Nome_pes_W Is Nothing Then
                    _Nome_pes_W = TearOff.[Nome_pes]
                End If
                Return _Nome_pes_W
            End Get
        End Property
       	
        Public ReadOnly Property [Reintegrado]() As WhereParameter 
            Get
                If _Reintegrado_W Is Nothing Then
                    _Reintegrado_W = TearOff.[Reintegrado]
                End If
                Return _Reintegrado_W
            End Get
        End Property
       	
        Public ReadOnly Property [Tipo]() As WhereParameter 
            Get
                If _Tipo_W Is Nothing Then
                    _Tipo_W = TearOff.[Tipo]
                End If
                Return _Tipo_W
            End Get
        End Property
       	
        Public ReadOnly Property [Ord]() As WhereParameter 
            Get
                If _Ord_W Is Nothing Then
                    _Ord_W = TearOff.[Ord]
                End If
                Return _Ord_W
            End Get
        End Property
       	
        Public ReadOnly Property [DescCap]() As WhereParameter 
            Get
                If _DescCap_W Is Nothing Then
                    _DescCap_W = TearOff.[DescCap]
                End If
                Return _DescCap_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataPgto]() As WhereParameter 
            Get
                If _DataPgto_W Is Nothing Then
                    _DataPgto_W = TearOff.[DataPgto]
                End If
                Return _DataPgto_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumCapRH]() As WhereParameter 
            Get
                If _NumCapRH_W Is Nothing Then
                    _NumCapRH_W = TearOff.[NumCapRH]
                End If
                Return _NumCapRH_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumResFer]() As WhereParameter 
            Get
                If _NumResFer_W Is Nothing Then
                    _NumResFer_W = TearOff.[NumResFer]
                End If
                Return _NumResFer_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataAnoAqFerias]() As WhereParameter 
            Get
                If _DataAnoAqFerias_W Is Nothing Then
                    _DataAnoAqFerias_W = TearOff.[DataAnoAqFerias]
                End If
                Return _DataAnoAqFerias_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataRetorno]() As WhereParameter 
            Get
                If _DataRetorno_W Is Nothing Then
                    _DataRetorno_W = TearOff.[DataRetorno]
                End If
                Return _DataRetorno_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumReintegracao]() As WhereParameter 
            Get
                If _NumReintegracao_W Is Nothing Then
                    _NumReintegracao_W = TearOff.[NumReintegracao]
                End If
                Return _NumReintegracao_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataRescisao]() As WhereParameter 
            Get
                If _DataRescisao_W Is Nothing Then
                    _DataRescisao_W = TearOff.[DataRescisao]
                End If
                Return _DataRescisao_W
            End Get
        End Property
       	
        Public ReadOnly Property [ContabilizaPagadora_CapEmp]() As WhereParameter 
            Get
                If _ContabilizaPagadora_CapEmp_W Is Nothing Then
                    _ContabilizaPagadora_CapEmp_W = TearOff.[ContabilizaPagadora_CapEmp]
                End If
                Return _ContabilizaPagadora_CapEmp_W
            End Get
        End Property
       	
        Public ReadOnly Property [Tipo_RatRes]() As WhereParameter 
            Get
                If _Tipo_RatRes_W Is Nothing Then
                    _Tipo_RatRes_W = TearOff.[Tipo_RatRes]
                End If
                Return _Tipo_RatRes_W
            End Get
        End Property
       	
        Public ReadOnly Property [Complementar_Res]() As WhereParameter 
            Get
                If _Complementar_Res_W Is Nothing Then
                    _Complementar_Res_W = TearOff.[Complementar_Res]
                End If
                ' Last cached property. It follows the same register-once pattern as the others.
                Return _Complementar_Res_W
            End Get
        End Property
       	
        ''' <summary>
        ''' Both steps are required. Clearing only the cache would leave the old conditions on the
        ''' query, and flushing only the query would leave cached parameters that no longer get
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()
	
		
            ' Clearing a cache field makes the next read of that column go through TearOff again
            ' and register a new condition.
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
            ' Removes every where parameter from the query, including ones added directly through
            ' TearOff.
            Me._entity.Query.FlushWhereParameters()
	
        End Sub
	
        ''' <summary>
        ''' Cache slots, one per column, read and written only by the matching property and by
        ''' WhereClauseReset.
        ''' </summary>
        Private _Liquido_W As WhereParameter = Nothing
        Private _EmpresaLot_W As WhereParameter = Nothing
        Private _EmpresaContab_W As WhereParameter = Nothing
        Private _EmpresaPagamento_W As WhereParameter = Nothing
        Private _EmpresaProc_W As WhereParameter = Nothing
        Private _ObraLot_W As WhereParameter = Nothing
        Private _ObraContab_W As WhereParameter = Nothing
        Private _ObraPagamento_W As WhereParameter = Nothing
        Private _ObraProc_W As WhereParameter = Nothing
        Private _DataFolha_W As WhereParameter = Nothing
        Private _TipoFolha_W As WhereParameter = Nothing
        Private _Valor_W As WhereParameter = Nothing
        Private _Valor_Pag_W As WhereParameter = Nothing
        Private _CAP_W As WhereParameter = Nothing
        Private _Tipo_PD_W As WhereParameter = Nothing
        Private _Retencao_PD_W As WhereParameter = Nothing
        Private _CodProvDesc_W As WhereParameter = Nothing
        Private _NumProc_W As WhereParameter = Nothing
        Private _Cod_pes_W As WhereParameter = Nothing
        Private _Nome_pes_W As WhereParameter = Nothing
        Private _Reintegrado_W As WhereParameter = Nothing
        Private _Tipo_W As WhereParameter = Nothing
        Private _Ord_W As WhereParameter = Nothing
        Private _DescCap_W As WhereParameter = Nothing
        Private _DataPgto_W As WhereParameter = Nothing
        Private _NumCapRH_W As WhereParameter = Nothing
        Private _NumResFer_W As WhereParameter = Nothing
        Private _DataAnoAqFerias_W As WhereParameter = Nothing
        Private _DataRetorno_W As WhereParameter = Nothing
        Private _NumReintegracao_W As WhereParameter = Nothing
        Private _DataRescisao_W As WhereParameter = Nothing
        Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
        Private _Tipo_RatRes_W As WhereParameter = Nothing
        Private _Complementar_Res_W As WhereParameter = Nothing
    
        ''' <summary>
        ''' Typed as BusinessEntity, and only its Query and QuerySource are used.
        ''' </summary>
        Private _entity As BusinessEntity
    
        ''' <summary>
        ''' Backing field for TearOff, created on the first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
    
    ''' <summary>
    ''' Aggregate builder bound to one entity, following the same pattern as WhereClause.
    ''' </summary>
    <ComVisible(false)>Public Class AggregateClause
    
        ''' <summary>
        ''' Same binding as WhereClause: the entity supplies the Query that the aggregates are added
        ''' to.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
        	
        ''' <summary>
        ''' A tear-off created lazily, one per clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
		
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each getter creates a new AggregateParameter and adds it to the query, so every read
        ''' adds another aggregate.
        ''' </summary>
        <ComVisible(false)>Public Class TearOffAggregateParameter
            ''' <summary>
            ''' Keeps the owning clause so that getters can reach _clause._entity.Query.
            ''' </summary>
            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub
        	
		
            Public ReadOnly Property [Liquido]() As AggregateParameter 
                Get
                    ' The variable is named where but holds an aggregate. Unlike the where
                    ' tear-off, no QuerySource is passed when it is added.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
                    ' Registration happens on read, as in the where tear-off.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaLot]() As AggregateParameter 
                Get
                    ' Built from the column constant and a fresh SmallInt parameter.
                    ' AggregateParameter is constructed without an operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaContab]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaPagamento]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [EmpresaProc]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraLot]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraContab]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraPagamento]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ObraProc]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataFolha]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [TipoFolha]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Valor]() As AggregateParameter 
                Get
                    ' Valor and Valor_Pag pass their adDouble parameter definitions into their
                    ' aggregates.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Valor_Pag]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [CAP]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Tipo_PD]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Retencao_PD]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [CodProvDesc]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumProc]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Cod_pes]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Nome_pes]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Reintegrado]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Tipo]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Ord]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DescCap]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataPgto]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumCapRH]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumResFer]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataAnoAqFerias]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataRetorno]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [NumReintegracao]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [DataRescisao]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [ContabilizaPagadora_CapEmp]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Tipo_RatRes]() As AggregateParameter 
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property [Complementar_Res]() As AggregateParameter 
                Get
                    ' Last aggregate tear-off property.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and used by every getter to reach the entity.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
	
        ''' <summary>
        ''' Cached: only the first read adds an aggregate for this column.
        ''' </summary>
        Public ReadOnly Property [Liquido]() As AggregateParameter 
            Get
                ' Only the first read reaches TearOff. Later reads return the cached aggregate.
                If _Liquido_W Is Nothing Then
                    _Liquido_W = TearOff.[Liquido]
                End If
                Return _Liquido_W
            End Get
        End Property
       	
        ''' <summary>
        ''' For example, reading Aggregate.EmpresaLot twice adds one aggregate, while reading
        ''' Aggregate.TearOff.EmpresaLot twice adds two.
        ''' </summary>
        Public ReadOnly Property [EmpresaLot]() As AggregateParameter 
            Get
                If _EmpresaLot_W Is Nothing Then
                    _EmpresaLot_W = TearOff.[EmpresaLot]
                End If
                Return _EmpresaLot_W
            End Get
        End Property
       	
        Public ReadOnly Property [EmpresaContab]() As AggregateParameter 
            Get
                If _EmpresaContab_W Is Nothing Then
                    _EmpresaContab_W = TearOff.[EmpresaContab]
                End If
                Return _EmpresaContab_W
            End Get
        End Property
       	
        Public ReadOnly Property [EmpresaPagamento]() As AggregateParameter 
            Get
                If _EmpresaPagamento_W Is Nothing Then
                    _EmpresaPagamento_W = TearOff.[EmpresaPagamento]
                End If
                Return _EmpresaPagamento_W
            End Get
        End Property
       	
        Public ReadOnly Property [EmpresaProc]() As AggregateParameter 
            Get
                If _EmpresaProc_W Is Nothing Then
                    _EmpresaProc_W = TearOff.[EmpresaProc]
                End If
                Return _EmpresaProc_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraLot]() As AggregateParameter 
            Get
                If _ObraLot_W Is Nothing Then
                    _ObraLot_W = TearOff.[ObraLot]
                End If
                Return _ObraLot_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraContab]() As AggregateParameter 
            Get
                If _ObraContab_W Is Nothing Then
                    _ObraContab_W = TearOff.[ObraContab]
                End If
                Return _ObraContab_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraPagamento]() As AggregateParameter 
            Get
                If _ObraPagamento_W Is Nothing Then
                    _ObraPagamento_W = TearOff.[ObraPagamento]
                End If
                Return _ObraPagamento_W
            End Get
        End Property
       	
        Public ReadOnly Property [ObraProc]() As AggregateParameter 
            Get
                If _ObraProc_W Is Nothing Then
                    _ObraProc_W = TearOff.[ObraProc]
                End If
                Return _ObraProc_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataFolha]() As AggregateParameter 
            Get
                If _DataFolha_W Is Nothing Then
                    _DataFolha_W = TearOff.[DataFolha]
                End If
                Return _DataFolha_W
            End Get
        End Property
       	
        Public ReadOnly Property [TipoFolha]() As AggregateParameter 
            Get
                If _TipoFolha_W Is Nothing Then
                    _TipoFolha_W = TearOff.[TipoFolha]
                End If
                Return _TipoFolha_W
            End Get
        End Property
       	
        Public ReadOnly Property [Valor]() As AggregateParameter 
            Get
                If _Valor_W Is Nothing Then
                    _Valor_W = TearOff.[Valor]
                End If
                Return _Valor_W
            End Get
        End Property
       	
        Public ReadOnly Property [Valor_Pag]() As AggregateParameter 
            Get
                If _Valor_Pag_W Is Nothing Then
                    _Valor_Pag_W = TearOff.[Valor_Pag]
                End If
                Return _Valor_Pag_W
            End Get
        End Property
       	
        Public ReadOnly Property [CAP]() As AggregateParameter 
            Get
                If _CAP_W Is Nothing Then
                    _CAP_W = TearOff.[CAP]
                End If
                Return _CAP_W
            End Get
        End Property
       	
        Public ReadOnly Property [Tipo_PD]() As AggregateParameter 
            Get
                If _Tipo_PD_W Is Nothing Then
                    _Tipo_PD_W = TearOff.[Tipo_PD]
                End If
                Return _Tipo_PD_W
            End Get
        End Property
       	
        Public ReadOnly Property [Retencao_PD]() As AggregateParameter 
            Get
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.[Retencao_PD]
                End If
                Return _Retencao_PD_W
            End Get
        End Property
       	
        Public ReadOnly Property [CodProvDesc]() As AggregateParameter 
            Get
                If _CodProvDesc_W Is Nothing Then
                    _CodProvDesc_W = TearOff.[CodProvDesc]
                End If
                Return _CodProvDesc_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumProc]() As AggregateParameter 
            Get
                If _NumProc_W Is Nothing Then
                    _NumProc_W = TearOff.[NumProc]
                End If
                Return _NumProc_W
            End Get
        End Property
       	
        Public ReadOnly Property [Cod_pes]() As AggregateParameter 
            Get
                If _Cod_pes_W Is Nothing Then
                    _Cod_pes_W = TearOff.[Cod_pes]
                End If
                Return _Cod_pes_W
            End Get
        End Property
       	
        Public ReadOnly Property [Nome_pes]() As AggregateParameter 
            Get
                If _Nome_pes_W Is Nothing Then
                    _Nome_pes_W = TearOff.[Nome_pes]
                End If
                Return _Nome_pes_W
            End Get
        End Property
       	
        Public ReadOnly Property [Reintegrado]() As AggregateParameter 
            Get
                If _Reintegrado_W Is Nothing Then
                    _Reintegrado_W = TearOff.[Reintegrado]
                End If
                Return _Reintegrado_W
            End Get
        End Property
       	
        Public ReadOnly Property [Tipo]() As AggregateParameter 
            Get
                If _Tipo_W Is Nothing Then
                    _Tipo_W = TearOff.[Tipo]
                End If
                Return _Tipo_W
            End Get
        End Property
       	
        Public ReadOnly Property [Ord]() As AggregateParameter 
            Get
                If _Ord_W Is Nothing Then
                    _Ord_W = TearOff.[Ord]
                End If
                Return _Ord_W
            End Get
        End Property
       	
        Public ReadOnly Property [DescCap]() As AggregateParameter 
            Get
                If _DescCap_W Is Nothing Then
                    _DescCap_W = TearOff.[DescCap]
                End If
                Return _DescCap_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataPgto]() As AggregateParameter 
            Get
                If _DataPgto_W Is Nothing Then
                    _DataPgto_W = TearOff.[DataPgto]
                End If
                Return _DataPgto_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumCapRH]() As AggregateParameter 
            Get
                If _NumCapRH_W Is Nothing Then
                    _NumCapRH_W = TearOff.[NumCapRH]
                End If
                Return _NumCapRH_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumResFer]() As AggregateParameter 
            Get
                If _NumResFer_W Is Nothing Then
                    _NumResFer_W = TearOff.[NumResFer]
                End If
                Return _NumResFer_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataAnoAqFerias]() As AggregateParameter 
            Get
                If _DataAnoAqFerias_W Is Nothing Then
                    _DataAnoAqFerias_W = TearOff.[DataAnoAqFerias]
                End If
                Return _DataAnoAqFerias_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataRetorno]() As AggregateParameter 
            Get
                If _DataRetorno_W Is Nothing Then
                    _DataRetorno_W = TearOff.[DataRetorno]
                End If
                Return _DataRetorno_W
            End Get
        End Property
       	
        Public ReadOnly Property [NumReintegracao]() As AggregateParameter 
            Get
                If _NumReintegracao_W Is Nothing Then
                    _NumReintegracao_W = TearOff.[NumReintegracao]
                End If
                Return _NumReintegracao_W
            End Get
        End Property
       	
        Public ReadOnly Property [DataRescisao]() As AggregateParameter 
            Get
                If _DataRescisao_W Is Nothing Then
                    _DataRescisao_W = TearOff.[DataRescisao]
                End If
                Return _DataRescisao_W
            End Get
        End Property
       	
        Public ReadOnly Property [ContabilizaPagadora_CapEmp]() As AggregateParameter 
            Get
                If _ContabilizaPagadora_CapEmp_W Is Nothing Then
                    _ContabilizaPagadora_CapEmp_W = TearOff.[ContabilizaPagadora_CapEmp]
                End If
                Return _ContabilizaPagadora_CapEmp_W
            End Get
        End Property
       	
        Public ReadOnly Property [Tipo_RatRes]() As AggregateParameter 
            Get
                If _Tipo_RatRes_W Is Nothing Then
                    _Tipo_RatRes_W = TearOff.[Tipo_RatRes]
                End If
                Return _Tipo_RatRes_W
            End Get
        End Property
       	
        Public ReadOnly Property [Complementar_Res]() As AggregateParameter 
            Get
                If _Complementar_Res_W Is Nothing Then
                    _Complementar_Res_W = TearOff.[Complementar_Res]
                End If
                Return _Complementar_Res_W
            End Get
        End Property
       	
        ''' <summary>
        ''' Both the cache and the query's aggregate list must be cleared, for the same reason as in
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
	
		
            ' Clearing each slot makes the next read add a fresh aggregate through TearOff.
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
            ' Clears every aggregate on the query, including ones added directly through TearOff.
            Me._entity.Query.FlushAggregateParameters()
	
        End Sub
	
        ''' <summary>
        ''' Aggregate cache slots. They share names with the where slots but are separate fields of
        ''' this class.
        ''' </summary>
        Private _Liquido_W As AggregateParameter = Nothing
        Private _EmpresaLot_W As AggregateParameter = Nothing
        Private _EmpresaContab_W As AggregateParameter = Nothing
        Private _EmpresaPagamento_W As AggregateParameter = Nothing
        Private _EmpresaProc_W As AggregateParameter = Nothing
        Private _ObraLot_W As AggregateParameter = Nothing
        Private _ObraContab_W As AggregateParameter = Nothing
        Private _ObraPagamento_W As AggregateParameter = Nothing
        Private _ObraProc_W As AggregateParameter = Nothing
        Private _DataFolha_W As AggregateParameter = Nothing
        Private _TipoFolha_W As AggregateParameter = Nothing
        Private _Valor_W As AggregateParameter = Nothing
        Private _Valor_Pag_W As AggregateParameter = Nothing
        Private _CAP_W As AggregateParameter = Nothing
        Private _Tipo_PD_W As AggregateParameter = Nothing
        Private _Retencao_PD_W As AggregateParameter = Nothing
        Private _CodProvDesc_W As AggregateParameter = Nothing
        Private _NumProc_W As AggregateParameter = Nothing
        Private _Cod_pes_W As AggregateParameter = Nothing
        Private _Nome_pes_W As AggregateParameter = Nothing
        Private _Reintegrado_W As AggregateParameter = Nothing
        Private _Tipo_W As AggregateParameter = Nothing
        Private _Ord_W As AggregateParameter = Nothing
        Private _DescCap_W As AggregateParameter = Nothing
        Private _DataPgto_W As AggregateParameter = Nothing
        Private _NumCapRH_W As AggregateParameter = Nothing
        Private _NumResFer_W As AggregateParameter = Nothing
        Private _DataAnoAqFerias_W As AggregateParameter = Nothing
        Private _DataRetorno_W As AggregateParameter = Nothing
        Private _NumReintegracao_W As AggregateParameter = Nothing
        Private _DataRescisao_W As AggregateParameter = Nothing
        Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
        Private _Tipo_RatRes_W As AggregateParameter = Nothing
        Private _Complementar_Res_W As AggregateParameter = Nothing
    
        ''' <summary>
        ''' Typed as BusinessEntity, and only its Query is used here.
        ''' </summary>
        Private _entity As BusinessEntity
    
        ''' <summary>
        ''' Backing field for TearOff, created on the first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
    
End Class
