' Maps rows of the ItensListaPrecoReferForn table onto an ADO-backed entity whose typed and text
' properties read and write the current row of a loaded recordset. Saved rows leave through the
' statements that GetInsertCommand, GetUpdateCommand and GetDeleteCommand build from one shared
' parameter list, and GetInfoData copies the current row out into an ItensListaPrecoReferFornInfo.
' AddNew(info), Insert and Alter take such info objects and check required fields before they
' touch a row or call the base class. The Parameters names, the ColumnNames constants, the COM
' column-name properties and the strings given to GetField all spell the same column names, and
' the where, aggregate and join builders key their conditions on those names. The where and
' aggregate builders cache one condition per column until their reset methods clear both the cache
' and the entity's Query.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Base entity for the table ItensListaPrecoReferForn. Rows are identified by CodForn_ilprf,
''' CodIns_ilprf and NumLista_ilprf, while Num_ilprf is an identity the database fills on insert.
''' </summary>
Public MustInherit Class _ItensListaPrecoReferForn
    Inherits SqlClientEntity

        ''' <summary>
        ''' The constructor sets only the table name and loads nothing. Rows appear only after
        ''' LoadAll, LoadByPrimaryKey or an AddNew call, so the cursor methods and the typed
        ''' properties have no current row to work on before that.
        ''' </summary>
        Public Sub New()
                ' QuerySource is the table name used by every statement, where condition and join
                ' in this class, so it is set before anything else runs.
                Me.QuerySource = "ItensListaPrecoReferForn"
        End Sub
    
        ''' <summary>
        ''' Adds a plain row with no validation, unlike AddNew(info), which validates and then
        ''' reuses a loaded row that has the same key.
        ''' </summary>
        Public Overrides Sub AddNew()
            ' Each call adds one more row through the base class. Nothing here searches the loaded
            ' rows for an equal key, so two calls followed by key assignments with the same values
            ' leave two rows with that key in the loaded set.
            MyBase.AddNew()
        End Sub
    
        ''' <summary>
        ''' The statement is built from QuerySource alone, so conditions added through Where,
        ''' Aggregate or Joins do not appear in the SQL this method sends.
        ''' </summary>
        Public Function LoadAll() As Boolean
            ' No parameters are passed, so every row of the table is loaded without a filter.
            ' Returns the Boolean from LoadFromSql.
            Dim parameters As ListDictionary = Nothing
            
            ' The resulting text is "SELECT * FROM ItensListaPrecoReferForn". The table name is
            ' not bracketed here, unlike the bracketed name in LoadByPrimaryKey, the insert and
            ' the delete.
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
        
        End Function 

        ''' <summary>
        ''' The parameters go in key order CodForn_ilprf, CodIns_ilprf, NumLista_ilprf, the same
        ''' order as GetPrimaryKeyFields and GetDeleteCommand. Returns the Boolean from LoadFromSql.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(ByVal CodForn_ilprf As Integer, ByVal CodIns_ilprf As String, ByVal NumLista_ilprf As Integer) As Boolean

            ' ListDictionary enumerates its entries in the order they were added, so
            ' CriaDeclaracaoParametros receives the three key parameters in the order of the Add
            ' calls below.
            Dim parameters As ListDictionary = New ListDictionary()
            Dim wherePrimaryKey As String = ""
            ' Each key of the dictionary is a Parameter object built by the Parameters property on
            ' this call, and each value is the method argument. An empty or Nothing CodIns_ilprf
            ' is passed on without any check.
            parameters.Add(_ItensListaPrecoReferForn.Parameters.CodForn_ilprf, CodForn_ilprf)
            parameters.Add(_ItensListaPrecoReferForn.Parameters.CodIns_ilprf, CodIns_ilprf)
            parameters.Add(_ItensListaPrecoReferForn.Parameters.NumLista_ilprf, NumLista_ilprf)
            ' The text from CriaDeclaracaoParametros comes before the SELECT, in the same way
            ' GetDeleteCommand places it before the DELETE.
            Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
            ' wherePrimaryKey is still empty at this point, so sql ends with "WHERE ". The key
            ' condition is appended in the LoadFromSql call below.
            sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
            ' The text from GetWherePrimaryKey is the only filter, placed directly after "WHERE ".
            wherePrimaryKey = MyBase.GetWherePrimaryKey
            
            ' The text sent is the declaration text, then "SELECT * FROM
            ' [ItensListaPrecoReferForn] WHERE ", then the key condition that GetWherePrimaryKey
            ' builds from the three columns of GetPrimaryKeyFields. The same dictionary of
            ' parameters goes with it.
            Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

        End Function
    
        ''' <summary>
        ''' A Static local inside an instance method is kept per instance in VB. Each entity
        ''' therefore creates its own column-names object on the first call and returns that same
        ''' object afterwards.
        ''' </summary>
        Public Function ColumnNamesCOM() As ItensListaPrecoReferFornColumnNames
            Static _columnNames As ItensListaPrecoReferFornColumnNames
            If _columnNames Is Nothing Then
                _columnNames = New ItensListaPrecoReferFornColumnNames()
            End If
            
            ' Assigning to the function name and returning it gives the caller the same object
            ' that _columnNames holds, so two calls on one entity return one instance.
            ColumnNamesCOM = _columnNames
            Return ColumnNamesCOM
        End Function

        ''' <summary>
        ''' Each typed property reads the current row through the matching Field slot in fields
        ''' together with the column name. The name has to equal the entry in ColumnNames.
        ''' </summary>
        Public Overridable Property NumLista_ilprf As Integer
            Get                      
                ' Part of the three-column key, first in CreateParameters but last in
                ' GetPrimaryKeyFields. The typed getter does not report NULL; s_NumLista_ilprf and
                ' IsColumnNull are the ways to see that the column is NULL.
                Return MyBase.GetInteger(MyBase.GetField(fields.NumLista_ilprf, "NumLista_ilprf"))
            End Get
            Set(value As Integer)
                ' The setter changes the current row in memory only; no statement is executed by
                ' this call. The value reaches the database when the row is later saved.
                MyBase.SetInteger(MyBase.GetField(fields.NumLista_ilprf, "NumLista_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Part of the key; sent as VarChar of size 10 by Parameters.CodIns_ilprf.
        ''' </summary>
        Public Overridable Property CodIns_ilprf As String
            Get                      
                ' The only text column in the key. ValidaDadosNotNull rejects an info whose
                ' CodIns_ilprf is Nothing, but an empty string passes and can end up in the key.
                Return MyBase.GetString(MyBase.GetField(fields.CodIns_ilprf, "CodIns_ilprf"))
            End Get
            Set(value As String)
                ' No length check is made in this class; the only size stated for this column is
                ' the 10 passed to CriaADODBAParameter in Parameters.CodIns_ilprf.
                MyBase.SetString(MyBase.GetField(fields.CodIns_ilprf, "CodIns_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Part of the key; sent as Int.
        ''' </summary>
        Public Overridable Property CodForn_ilprf As Integer
            Get                      
                ' First column of GetPrimaryKeyFields, so it is also the first parameter appended
                ' in GetDeleteCommand and the first added in LoadByPrimaryKey, although
                ' CreateParameters puts it third.
                Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_ilprf, "CodForn_ilprf"))
            End Get
            Set(value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.CodForn_ilprf, "CodForn_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Nullable in AddNew(info) and GetInfoData; sent as adDouble.
        ''' </summary>
        Public Overridable Property Preco_ilprf As Double
            Get                      
                ' Read as a Double. AddNew(info) and GetInfoData decide about NULL through
                ' IsColumnNull and never through this getter, because the typed value alone cannot
                ' show that the column is NULL.
                Return MyBase.GetDouble(MyBase.GetField(fields.Preco_ilprf, "Preco_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Preco_ilprf, "Preco_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Nullable: AddNew(info) and GetInfoData carry over its null state.
        ''' </summary>
        Public Overridable Property DataCot_ilprf As Date
            Get                      
                ' The optional one of the two date columns. GetInfoData leaves the info's
                ' DataCot_ilprf untouched when the row holds NULL, and AddNew(info) writes NULL
                ' here when the info marks it null.
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataCot_ilprf, "DataCot_ilprf"))
            End Get
            Set(value As Date)
                MyBase.SetDateTime(MyBase.GetField(fields.DataCot_ilprf, "DataCot_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Required: ValidaDadosNotNull checks it, and AddNew(info) copies it without a null check.
        ''' </summary>
        Public Overridable Property Data_ilprf As Date
            Get                      
                Return MyBase.GetDateTime(MyBase.GetField(fields.Data_ilprf, "Data_ilprf"))
            End Get
            Set(value As Date)
                MyBase.SetDateTime(MyBase.GetField(fields.Data_ilprf, "Data_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Required and sent as VarChar of size 8.
        ''' </summary>
        Public Overridable Property UsrAlt_ilprf As String
            Get                      
                Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ilprf, "UsrAlt_ilprf"))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.UsrAlt_ilprf, "UsrAlt_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Optional numeric column: AddNew(info) writes NULL here when the info marks it null, and
        ''' GetInfoData skips it when the row holds NULL. Its parameter is declared with 18 and 6.
        ''' </summary>
        Public Overridable Property QtdeMinima_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.QtdeMinima_ilprf, "QtdeMinima_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.QtdeMinima_ilprf, "QtdeMinima_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Handled the same way as QtdeMinima_ilprf: declared as adDouble with 18 and 6, and
        ''' null-checked in both AddNew(info) and GetInfoData.
        ''' </summary>
        Public Overridable Property Multiplo_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.Multiplo_ilprf, "Multiplo_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Multiplo_ilprf, "Multiplo_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Integer column sent as Int with size 0. Its text form goes through GetIntegerAsString
        ''' and SetIntegerAsString in s_DiasEntrega_ilprf, and its null state is carried by
        ''' AddNew(info) and GetInfoData.
        ''' </summary>
        Public Overridable Property DiasEntrega_ilprf As Integer
            Get                      
                Return MyBase.GetInteger(MyBase.GetField(fields.DiasEntrega_ilprf, "DiasEntrega_ilprf"))
            End Get
            Set(value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.DiasEntrega_ilprf, "DiasEntrega_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Byte holds 0 to 255, the same range as the TinyInt parameter used for this column.
        ''' </summary>
        Public Overridable Property TipoFrete_ilprf As Byte
            Get                      
                ' GetByte reads the column for the Byte property. Only s_TipoFrete_ilprf and
                ' IsColumnNull show a NULL here; the typed getter returns a Byte in every case.
                Return MyBase.GetByte(MyBase.GetField(fields.TipoFrete_ilprf, "TipoFrete_ilprf"))
            End Get
            Set(value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.TipoFrete_ilprf, "TipoFrete_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Sent as VarChar of size 500.
        ''' </summary>
        Public Overridable Property Observacao_ilprf As String
            Get                      
                Return MyBase.GetString(MyBase.GetField(fields.Observacao_ilprf, "Observacao_ilprf"))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.Observacao_ilprf, "Observacao_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Percentage column whose parameter uses 8 and 6. Precision 8 with scale 6 leaves two
        ''' digits before the decimal point, for example 12.345678, where the value columns declared
        ''' with 18 and 6 leave twelve.
        ''' </summary>
        Public Overridable Property PorcIPI_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.PorcIPI_ilprf, "PorcIPI_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.PorcIPI_ilprf, "PorcIPI_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Value column next to PorcIPI_ilprf. Nothing in this class derives one from the other;
        ''' each is copied and stored exactly as given.
        ''' </summary>
        Public Overridable Property ValorIPI_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.ValorIPI_ilprf, "ValorIPI_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValorIPI_ilprf, "ValorIPI_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Declared with 8 and 6 like PorcIPI_ilprf: a value such as 18.5 fits that declared
        ''' precision, while 185.0 needs three digits before the point and does not.
        ''' </summary>
        Public Overridable Property PorcICMS_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.PorcICMS_ilprf, "PorcICMS_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.PorcICMS_ilprf, "PorcICMS_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Declared with 18 and 6 like the other value columns, and null-checked in AddNew(info)
        ''' and GetInfoData.
        ''' </summary>
        Public Overridable Property ValorICMS_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.ValorICMS_ilprf, "ValorICMS_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValorICMS_ilprf, "ValorICMS_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Same declared precision as the other percentage columns, 8 and 6, and the same optional
        ''' handling in AddNew(info) and GetInfoData.
        ''' </summary>
        Public Overridable Property PorcDifICMS_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.PorcDifICMS_ilprf, "PorcDifICMS_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.PorcDifICMS_ilprf, "PorcDifICMS_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Same declared precision as the other value columns, 18 and 6; a NULL in the row is
        ''' carried over as a null state by AddNew(info).
        ''' </summary>
        Public Overridable Property ValorDifICMS_ilprf As Double
            Get                      
                Return MyBase.GetDouble(MyBase.GetField(fields.ValorDifICMS_ilprf, "ValorDifICMS_ilprf"))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValorDifICMS_ilprf, "ValorDifICMS_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' Identity: filled by the database on insert and never copied into a row by AddNew(info).
        ''' </summary>
        Public Overridable Property Num_ilprf As Integer
            Get                      
                ' Not part of the key, so LoadByPrimaryKey and Delete cannot address a row by this
                ' number; filtering on it goes through Where.Num_ilprf or Where.TearOff.Num_ilprf.
                Return MyBase.GetInteger(MyBase.GetField(fields.Num_ilprf, "Num_ilprf"))
            End Get
            Set(value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.Num_ilprf, "Num_ilprf"), value)
            End Set
        End Property
    
        ''' <summary>
        ''' String view of the column. NULL reads as "" and assigning "" stores NULL, so the two map
        ''' onto each other.
        ''' </summary>
        Public Overridable Property s_NumLista_ilprf() As String
            Get
                ' The NULL test is made by column name before any typed read, so a NULL value
                ' never reaches GetIntegerAsString.
                If MyBase.IsColumnNull("NumLista_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLista_ilprf, "NumLista_ilprf"))
                End If
            End Get
            Set
                ' The comparison is exact: a string made only of spaces is not empty and goes on
                ' to SetIntegerAsString instead of storing NULL.
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("NumLista_ilprf")
                    Return
                End If
                ' Assigns through the typed property, so an override of NumLista_ilprf in a
                ' derived class also applies here.
                Me.NumLista_ilprf = MyBase.SetIntegerAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' For a string column, "" and NULL cannot be told apart through this property. A stored
        ''' empty string reads as "", and writing "" stores NULL rather than an empty string.
        ''' </summary>
        Public Overridable Property s_CodIns_ilprf() As String
            Get
                If MyBase.IsColumnNull("CodIns_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ilprf, "CodIns_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    ' Writing "" sets this key column to NULL.
                    MyBase.SetColumnNull("CodIns_ilprf")
                    Return
                End If
                ' Any text other than "" is converted by SetStringAsString and stored through
                ' CodIns_ilprf.
                Me.CodIns_ilprf = MyBase.SetStringAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Integer key column as text. If SetIntegerAsString throws on text it cannot convert, the
        ''' assignment to CodForn_ilprf never runs and the row keeps its previous value.
        ''' </summary>
        Public Overridable Property s_CodForn_ilprf() As String
            Get
                If MyBase.IsColumnNull("CodForn_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_ilprf, "CodForn_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("CodForn_ilprf")
                    Return
                End If
                Me.CodForn_ilprf = MyBase.SetIntegerAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' An empty string clears Preco_ilprf to NULL; GetInfoData then leaves the info's
        ''' Preco_ilprf unassigned for that row, and AddNew(info) with that info would write NULL
        ''' again.
        ''' </summary>
        Public Overridable Property s_Preco_ilprf() As String
            Get
                If MyBase.IsColumnNull("Preco_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_ilprf, "Preco_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("Preco_ilprf")
                    Return
                End If
                Me.Preco_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        Public Overridable Property s_DataCot_ilprf() As String
            Get
                ' The text comes from GetDateTimeAsString, and assigned text is converted back by
                ' SetDateTimeAsString, so both directions use those conversions.
                If MyBase.IsColumnNull("DataCot_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCot_ilprf, "DataCot_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("DataCot_ilprf")
                    Return
                End If
                Me.DataCot_ilprf = MyBase.SetDateTimeAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Writing an empty string stores NULL in Data_ilprf, a column that GetInfoData reads
        ''' without a null check and that AddNew(info) copies without one.
        ''' </summary>
        Public Overridable Property s_Data_ilprf() As String
            Get
                If MyBase.IsColumnNull("Data_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_ilprf, "Data_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("Data_ilprf")
                    Return
                End If
                Me.Data_ilprf = MyBase.SetDateTimeAsString(value)
            End Set
        End Property
    
        Public Overridable Property s_UsrAlt_ilprf() As String
            Get
                If MyBase.IsColumnNull("UsrAlt_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ilprf, "UsrAlt_ilprf"))
                End If
            End Get
            Set
                ' Writing "" stores NULL in a column that AddNew(info) and ValidaDadosNotNull
                ' treat as required.
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("UsrAlt_ilprf")
                    Return
                End If
                Me.UsrAlt_ilprf = MyBase.SetStringAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Text form of a Double column, converted both ways by GetDoubleAsString and
        ''' SetDoubleAsString, so the number format those two use decides which text is accepted and
        ''' how a value is shown.
        ''' </summary>
        Public Overridable Property s_QtdeMinima_ilprf() As String
            Get
                If MyBase.IsColumnNull("QtdeMinima_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeMinima_ilprf, "QtdeMinima_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("QtdeMinima_ilprf")
                    Return
                End If
                Me.QtdeMinima_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Same pattern as s_QtdeMinima_ilprf: empty text clears Multiplo_ilprf to NULL and other
        ''' text is converted by SetDoubleAsString before assignment.
        ''' </summary>
        Public Overridable Property s_Multiplo_ilprf() As String
            Get
                If MyBase.IsColumnNull("Multiplo_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Multiplo_ilprf, "Multiplo_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("Multiplo_ilprf")
                    Return
                End If
                Me.Multiplo_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Integer column as text; conversion is done by SetIntegerAsString, and only the exact
        ''' empty string turns the column into NULL.
        ''' </summary>
        Public Overridable Property s_DiasEntrega_ilprf() As String
            Get
                If MyBase.IsColumnNull("DiasEntrega_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DiasEntrega_ilprf, "DiasEntrega_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("DiasEntrega_ilprf")
                    Return
                End If
                Me.DiasEntrega_ilprf = MyBase.SetIntegerAsString(value)
            End Set
        End Property
    
        Public Overridable Property s_TipoFrete_ilprf() As String
            Get
                If MyBase.IsColumnNull("TipoFrete_ilprf") Then			
                    Return String.Empty
                Else		
                    ' Assigned text is converted by SetByteAsString and stored in a Byte, which
                    ' holds only 0 to 255.
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoFrete_ilprf, "TipoFrete_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("TipoFrete_ilprf")
                    Return
                End If
                Me.TipoFrete_ilprf = MyBase.SetByteAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Text column of declared size 500. As with s_CodIns_ilprf, a stored empty string and a
        ''' NULL both read as an empty string through this property.
        ''' </summary>
        Public Overridable Property s_Observacao_ilprf() As String
            Get
                If MyBase.IsColumnNull("Observacao_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_ilprf, "Observacao_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("Observacao_ilprf")
                    Return
                End If
                Me.Observacao_ilprf = MyBase.SetStringAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' The percentage columns use the same text conversions as the value columns; the narrower
        ''' declared precision of their parameters plays no part in these text conversions.
        ''' </summary>
        Public Overridable Property s_PorcIPI_ilprf() As String
            Get
                If MyBase.IsColumnNull("PorcIPI_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcIPI_ilprf, "PorcIPI_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("PorcIPI_ilprf")
                    Return
                End If
                Me.PorcIPI_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        Public Overridable Property s_ValorIPI_ilprf() As String
            Get
                If MyBase.IsColumnNull("ValorIPI_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorIPI_ilprf, "ValorIPI_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("ValorIPI_ilprf")
                    Return
                End If
                Me.ValorIPI_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        Public Overridable Property s_PorcICMS_ilprf() As String
            Get
                If MyBase.IsColumnNull("PorcICMS_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcICMS_ilprf, "PorcICMS_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("PorcICMS_ilprf")
                    Return
                End If
                Me.PorcICMS_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Same conversion pair as the other Double columns; an empty string stores NULL, which
        ''' GetInfoData then skips.
        ''' </summary>
        Public Overridable Property s_ValorICMS_ilprf() As String
            Get
                If MyBase.IsColumnNull("ValorICMS_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorICMS_ilprf, "ValorICMS_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("ValorICMS_ilprf")
                    Return
                End If
                Me.ValorICMS_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        Public Overridable Property s_PorcDifICMS_ilprf() As String
            Get
                If MyBase.IsColumnNull("PorcDifICMS_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcDifICMS_ilprf, "PorcDifICMS_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("PorcDifICMS_ilprf")
                    Return
                End If
                Me.PorcDifICMS_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        Public Overridable Property s_ValorDifICMS_ilprf() As String
            Get
                If MyBase.IsColumnNull("ValorDifICMS_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDifICMS_ilprf, "ValorDifICMS_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("ValorDifICMS_ilprf")
                    Return
                End If
                Me.ValorDifICMS_ilprf = MyBase.SetDoubleAsString(value)
            End Set
        End Property
    
        ''' <summary>
        ''' Reads an empty string while the identity column is NULL and the number's text otherwise.
        ''' </summary>
        Public Overridable Property s_Num_ilprf() As String
            Get
                If MyBase.IsColumnNull("Num_ilprf") Then			
                    Return String.Empty
                Else		
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ilprf, "Num_ilprf"))
                End If
            End Get
            Set
                If (String.Empty = value) Then
                    MyBase.SetColumnNull("Num_ilprf")
                    Return
                End If
                ' Writing text here sets the identity value on the loaded row only; the insert
                ' never sends Num_ilprf.
                Me.Num_ilprf = MyBase.SetIntegerAsString(value)
            End Set
        End Property
    

    ''' <summary>
    ''' Only the statement text and the parameter list are built here; no values are set on the
    ''' parameters in this method.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        
        ' Create the SqlCommand object and the sql statement
        Dim command As Command = New CommandClass()
        ' The two builders grow in step inside the same If: each accepted parameter adds one
        ' bracketed column name to the first and one "?" to the second, so their entry counts
        ' always match.
        Dim sqlFieldNames As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim sqlParameters As System.Text.StringBuilder = New System.Text.StringBuilder
        command.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(command)

        ' Skips the Identity Field
        For Each param As Parameter In command.Parameters
            ' The identity column is left out of the column and marker lists, because SQL Server
            ' rejects explicit values for an identity column unless IDENTITY_INSERT is on.
            If param.Name <> _ItensListaPrecoReferForn.Parameters.Num_ilprf.Name Then
                ' The If above compares names only; Parameters.Num_ilprf is read on every pass of
                ' the loop just to supply the text "@Num_ilprf" for that comparison.
                sqlFieldNames.Append("[")
                ' Parameter names are "@" plus the column name, so removing "@" gives the column:
                ' "@Preco_ilprf" becomes [Preco_ilprf].
                sqlFieldNames.Append(param.Name.Replace("@", ""))
                sqlFieldNames.Append("],")
                ' Each marker is followed by a comma; with 18 columns the builder holds 18 markers
                ' and 18 commas before the trailing one is cut off below.
                sqlParameters.Append("?,")
            End If
        Next
        
        ' Gets a New Unique Value to PK
            
        Dim paramPrimaryKey As Parameter = New ParameterClass
        ' Num_ilprf becomes the output parameter that takes the value assigned by SELECT ? =
        ' SCOPE_IDENTITY(). It still occupies the last position, matching the last marker.
        command.Parameters(_ItensListaPrecoReferForn.Parameters.Num_ilprf.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The "?" markers are positional, so values bind in the order the parameters sit in the
        ' collection. CreateParameters appends the 18 stored columns first and Num_ilprf last.
        ' That lines up with the 18 markers in VALUES and the final marker in "SELECT ? =
        ' SCOPE_IDENTITY()". ToString(0, Length - 1) drops the trailing comma:
        ' "[NumLista_ilprf],[CodIns_ilprf]," becomes "[NumLista_ilprf],[CodIns_ilprf]".
        ' SCOPE_IDENTITY() returns the identity generated in the current scope, so values produced
        ' by triggers on other tables are not picked up.
        command.CommandText = String.Format(
            "INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            New Object() {Me.QuerySource, sqlFieldNames.ToString(0, sqlFieldNames.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1), "?"})

        ' The text ends with "SELECT ? = SCOPE_IDENTITY()", so running the command runs the insert
        ' and the identity read as one batch, with the identity landing in the output parameter.
        Return command
        
    End Function

    ''' <summary>
    ''' Unlike the insert, nothing is excluded or marked as output here: all 19 parameters from
    ''' CreateParameters, Num_ilprf included, go to GetSQLUpdate, which returns the whole statement
    ''' text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        
        ' Create the SqlCommand object and the sql statement
        Dim command As Command = New CommandClass()        
        Dim sqlFilter As String
        
        command.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(command)

        ' GetSQLUpdate builds the statement from the full parameter list of CreateParameters,
        ' which includes the identity Num_ilprf.
        sqlFilter = MyBase.GetSQLUpdate(command.Parameters)
        ' Nothing is placed before the statement, so unlike LoadByPrimaryKey and GetDeleteCommand
        ' no CriaDeclaracaoParametros text precedes the update.
        command.CommandText = sqlFilter


        Return command        
        
    End Function


    
    ' Delete
    Protected Overrides Function GetDeleteCommand() As Command
        
        ' Create the SqlCommand object        
        Dim sqlFilter As System.Text.StringBuilder = New System.Text.StringBuilder()
        ' Only the three key parameters are appended below, in GetPrimaryKeyFields order; the
        ' other 16 columns have no part in the delete.
        Dim command As Command = New CommandClass()
        command.CommandType = CommandTypeEnum.adCmdText

        ' Setups the parameters
        command.Parameters.Append(_ItensListaPrecoReferForn.Parameters.CodForn_ilprf)
        command.Parameters.Append(_ItensListaPrecoReferForn.Parameters.CodIns_ilprf)
        command.Parameters.Append(_ItensListaPrecoReferForn.Parameters.NumLista_ilprf)
        ' The text from CriaDeclaracaoParametros comes before the DELETE, as it does before the
        ' SELECT in LoadByPrimaryKey.
        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)
        ' The resulting text is the declaration text, then "DELETE FROM [ItensListaPrecoReferForn]
        ' WHERE " and the key condition from GetWherePrimaryKey; neither the identity nor any
        ' non-key column appears in it.
        command.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return command
        
    End Function

    ' Create the parameters (used by Update, Insert)
    Private Sub CreateParameters(cmd As Command)
        
        ' This order is the order of values in the INSERT. A new column has to be appended before
        ' Num_ilprf; the column loop in GetInsertCommand then picks it up without further changes.
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.NumLista_ilprf)
        ' The key columns sit at the start in the order NumLista, CodIns, CodForn, which is the
        ' reverse of GetPrimaryKeyFields; the insert and update rely only on this list, not on the
        ' key order.
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.CodIns_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.CodForn_ilprf)
        ' Optional and required columns are appended alike; which value or NULL each parameter
        ' carries is not decided in this method.
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.Preco_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.DataCot_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.Data_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.UsrAlt_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.QtdeMinima_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.Multiplo_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.DiasEntrega_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.TipoFrete_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.Observacao_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.PorcIPI_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.ValorIPI_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.PorcICMS_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.ValorICMS_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.PorcDifICMS_ilprf)
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.ValorDifICMS_ilprf)
        ' Num_ilprf must stay the last parameter appended. The insert leaves it out of the column
        ' list and binds it to the trailing marker after SCOPE_IDENTITY(). Appending it earlier
        ' would shift every following value into the wrong column.
        cmd.Parameters.Append(_ItensListaPrecoReferForn.Parameters.Num_ilprf)

    End Sub

    ''' <summary>
    ''' The key is composite: CodForn_ilprf, CodIns_ilprf, NumLista_ilprf. The identity Num_ilprf is
    ''' not part of it. LoadByPrimaryKey and GetDeleteCommand add their parameters in this same
    ''' order, so a change here has to be mirrored there.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' ColumnNames constants are used instead of literals, so a rename in ColumnNames reaches
        ' this array without further edits here.
        Return New String() {ColumnNames.CodForn_ilprf, ColumnNames.CodIns_ilprf, ColumnNames.NumLista_ilprf}
    End Function

    ''' <summary>
    ''' Num_ilprf is generated by the database. The insert never sends it and reads it back through
    ''' the output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' Returns the single identity column, the same one CreateParameters appends last and
        ' GetInsertCommand turns into an output parameter.
        Return ColumnNames.Num_ilprf
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with Index. Zero or a negative Index lands on the first row. An Index at or beyond
    ''' RowCount steps RowCount - 1 times, which leaves the cursor on the last row. Example with
    ''' RowCount 5: Index 2 makes two MoveNext calls and lands on the third row; Index 9 makes
    ''' four.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Example with RowCount 3 and Index 3: this branch runs, the loop goes from 0 to 1, two
        ' MoveNext calls are made and the cursor ends on the third and last row.
        If Index >= Me.RowCount Then
            Dim _index As Integer
            MyBase.Rewind()
            ' With RowCount 0, any Index of 0 or more lands in this branch and the bounds 0 To -2
            ' run no iterations, so only the Rewind happens.
            For _index = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Index 0 and every negative value end here; no MoveNext is made, so the cursor stays
            ' on the first row.
            MyBase.Rewind()
        Else
            Dim _index As Integer
            MyBase.Rewind()
            ' The upper bound Index - 1 gives exactly Index steps: Index 1 runs the loop once and
            ' lands on the second row.
            For _index = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
            
    End Sub
    
  
    ''' <summary>
    ''' Created on first use and handed to Query.SetJoins only then. Later calls return the same
    ''' proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The Nothing check lets SetJoins run only on the first access; every later caller
            ' works with the same list that Query already holds.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
        
            Return _joins	
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Joins is first read, so a Query used without ever touching Joins
    ''' receives no join list from this class.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    
    
    ''' <summary>
    ''' Single validation entry point used by AddNew(info), Insert and Alter, so all three enforce
    ''' the same required-field rules.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensListaPrecoReferFornInfo As ItensListaPrecoReferFornInfo)
        Try
            ' Only presence is checked; nothing here checks ranges, text lengths or whether the
            ' key already exists in the table.
            ValidaDadosNotNull(objItensListaPrecoReferFornInfo)

        Catch ex As Exception
            ' Throw without an argument keeps the original exception and stack trace.
            Throw
        End Try
    End Sub
    
    Private Sub ValidaDELETE(ByVal CodForn_ilprf As Integer, ByVal CodIns_ilprf As String, ByVal NumLista_ilprf As Integer)

    End Sub
    
    ''' <summary>
    ''' Collects every missing required field into one list, each name followed by a comma, for
    ''' example "CodIns_ilprf,UsrAlt_ilprf,". It then throws a single ExceptionValoresInvalidos
    ''' carrying the whole list, so the caller sees all missing fields at once rather than only the
    ''' first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensListaPrecoReferFornInfo As ItensListaPrecoReferFornInfo)
        Dim strError As String = ""

        Try
                  
            ' NOT NULL
            If (objItensListaPrecoReferFornInfo.CodIns_ilprf Is Nothing) Then
                ' Only Nothing counts as missing here; an empty CodIns_ilprf passes this check and
                ' reaches the row or the database.
                strError = strError + "CodIns_ilprf,"
            End If
                  
            ' NOT NULL
            If (objItensListaPrecoReferFornInfo.Data_ilprf = "#12:00:00 AM#") Then
                ' A Data_ilprf equal to the value of this literal is listed as missing; any other
                ' date passes, whatever it is.
                strError = strError + "Data_ilprf,"
            End If
                  
            ' NOT NULL
            If (objItensListaPrecoReferFornInfo.UsrAlt_ilprf Is Nothing) Then
                ' As with CodIns_ilprf, only Nothing is caught; an empty UsrAlt_ilprf passes this
                ' check.
                strError = strError + "UsrAlt_ilprf,"
            End If
                  
            ' When no field is missing, nothing is thrown and the caller goes on.
            If strError <> "" Then
                    			
                ' The first argument is an empty string and the second carries the field list, for
                ' example "Data_ilprf,UsrAlt_ilprf," when both are absent, trailing comma
                ' included.
                Throw New ExceptionValoresInvalidos("", strError)
            End If

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            ' The Try adds no handling of its own.
            Throw
        End Try
        
    End Sub
    
    ''' <summary>
    ''' This works as an in-memory upsert. When rows are loaded, it looks for the row with the same
    ''' three key values and overwrites it. Only when that row is not found, or nothing is loaded,
    ''' is a new row added. A duplicate key therefore updates the existing row instead of creating a
    ''' second one. Validation runs before any row is touched, so a failed validation leaves the
    ''' loaded rows unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(objItensListaPrecoReferFornInfo As ItensListaPrecoReferFornInfo)
        Try
            ValidaDados(objItensListaPrecoReferFornInfo)
            
            ' With no loaded rows there is nothing to search, so the Else branch adds a new row
            ' directly.
            If (Me.RowCount <> 0) Then
                ' Unlike Delete(info), the position and filter are not saved around this search,
                ' so after the call the cursor rests on the matched row or on the newly added one.
                Me.FindByPrimaryKey(objItensListaPrecoReferFornInfo)
			
                ' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the
                ' cursor stays on the matching row and the assignments below overwrite it.
                If (Me.DefaultView.EOF) Then
                    ' The new row becomes current, and the key values copied below make it the row
                    ' that the search did not find.
                    MyBase.AddNew()
                End If
		
            Else
                MyBase.AddNew()
            End If
                        	
            ' The key columns are copied without a null check. Num_ilprf is never copied here,
            ' because the database assigns it on insert.
            Me.NumLista_ilprf = objItensListaPrecoReferFornInfo.NumLista_ilprf
            ' Copied as is; ValidaDados has already rejected Nothing, but an empty string still
            ' reaches the row.
            Me.CodIns_ilprf = objItensListaPrecoReferFornInfo.CodIns_ilprf
            Me.CodForn_ilprf = objItensListaPrecoReferFornInfo.CodForn_ilprf
                        
            ' For nullable columns the null state is carried over. A null in the info stays NULL
            ' in the row rather than being written as the info's property value.
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.Preco_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.Preco_ilprf)
            Else
                ' Example: an info with Preco_ilprf 10.5 and no null flag sets 10.5 on the row;
                ' with the null flag set, the row gets NULL whatever value the info property
                ' holds.
                Me.Preco_ilprf = objItensListaPrecoReferFornInfo.Preco_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.DataCot_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.DataCot_ilprf)
            Else
                Me.DataCot_ilprf = objItensListaPrecoReferFornInfo.DataCot_ilprf
            End If
                        
            ' Data_ilprf and UsrAlt_ilprf are copied without a null check because ValidaDados has
            ' already required them.
            Me.Data_ilprf = objItensListaPrecoReferFornInfo.Data_ilprf
            ' UsrAlt_ilprf has passed ValidaDadosNotNull, so it is not Nothing here, though it may
            ' be an empty string.
            Me.UsrAlt_ilprf = objItensListaPrecoReferFornInfo.UsrAlt_ilprf
                        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.QtdeMinima_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.QtdeMinima_ilprf)
            Else
                Me.QtdeMinima_ilprf = objItensListaPrecoReferFornInfo.QtdeMinima_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.Multiplo_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.Multiplo_ilprf)
            Else
                Me.Multiplo_ilprf = objItensListaPrecoReferFornInfo.Multiplo_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.DiasEntrega_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.DiasEntrega_ilprf)
            Else
                ' Same rule as the other optional columns: the info's null flag, not its value,
                ' decides whether NULL is written.
                Me.DiasEntrega_ilprf = objItensListaPrecoReferFornInfo.DiasEntrega_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.TipoFrete_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.TipoFrete_ilprf)
            Else
                Me.TipoFrete_ilprf = objItensListaPrecoReferFornInfo.TipoFrete_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.Observacao_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.Observacao_ilprf)
            Else
                ' Copied without a length check; the declared size of 500 is stated only on its
                ' parameter.
                Me.Observacao_ilprf = objItensListaPrecoReferFornInfo.Observacao_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.PorcIPI_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.PorcIPI_ilprf)
            Else
                Me.PorcIPI_ilprf = objItensListaPrecoReferFornInfo.PorcIPI_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.ValorIPI_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.ValorIPI_ilprf)
            Else
                Me.ValorIPI_ilprf = objItensListaPrecoReferFornInfo.ValorIPI_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.PorcICMS_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.PorcICMS_ilprf)
            Else
                Me.PorcICMS_ilprf = objItensListaPrecoReferFornInfo.PorcICMS_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.ValorICMS_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.ValorICMS_ilprf)
            Else
                Me.ValorICMS_ilprf = objItensListaPrecoReferFornInfo.ValorICMS_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.PorcDifICMS_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.PorcDifICMS_ilprf)
            Else
                Me.PorcDifICMS_ilprf = objItensListaPrecoReferFornInfo.PorcDifICMS_ilprf
            End If
        
        
            If objItensListaPrecoReferFornInfo.IsColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.ValorDifICMS_ilprf) Then
                MyBase.SetColumnNull(objItensListaPrecoReferFornInfo.ColumnNames.ValorDifICMS_ilprf)
            Else
                ' After the last column the row keeps the Num_ilprf it already had: an overwritten
                ' loaded row keeps its old identity, and a new row keeps whatever the base AddNew
                ' left in it.
                Me.ValorDifICMS_ilprf = objItensListaPrecoReferFornInfo.ValorDifICMS_ilprf
            End If
        
       			
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Validates first, so an info missing a required field never reaches the base insert. Returns
    ''' the info's Num_ilprf as read after the base insert.
    ''' </summary>
    Public Function Insert(objItensListaPrecoReferFornInfo As ItensListaPrecoReferFornInfo) As Integer 
        Try
            ValidaDados(objItensListaPrecoReferFornInfo)
            
            ' The base Insert receives the info itself, and the return value is read from that
            ' info afterwards, not from a row of this entity.
            MyBase.Insert(objItensListaPrecoReferFornInfo)
           
            Return objItensListaPrecoReferFornInfo.Num_ilprf
           
        Catch ex As Exception
            Throw
        End Try
    End Function
    
    ''' <summary>
    ''' Applies the same required-field rules as Insert before handing the info to the base update.
    ''' </summary>
    Public Sub Alter(ByVal objItensListaPrecoReferFornInfo As ItensListaPrecoReferFornInfo)
        Try
            ValidaDados(objItensListaPrecoReferFornInfo)
            ' Validation is the only step added here; how the info becomes an update statement is
            ' left to the base Alter and GetUpdateCommand.
            MyBase.Alter(objItensListaPrecoReferFornInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Builds an info that carries only the three key columns; every other field keeps its default.
    ''' GetDeleteCommand binds only those key columns.
    ''' </summary>
    Public Sub Delete(ByVal CodForn_ilprf As Integer, ByVal CodIns_ilprf As String, ByVal NumLista_ilprf As Integer)
        Try
            ValidaDELETE(CodForn_ilprf, CodIns_ilprf, NumLista_ilprf)
                
            Dim PK As ItensListaPrecoReferFornInfo
            ' A fresh info carries only the three key values set below. ValidaDados is not run on
            ' this path, so a Nothing CodIns_ilprf goes on to the delete.
            PK = New ItensListaPrecoReferFornInfo
        
            PK.CodForn_ilprf = CodForn_ilprf
            PK.CodIns_ilprf = CodIns_ilprf
            PK.NumLista_ilprf = NumLista_ilprf
		
            ' Calls the overload that takes an info, which runs the database delete and then drops
            ' the matching loaded row.
            Delete(PK)
        
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Deletes through the base class, then drops the same row from the rows already loaded in this
    ''' entity, so the loaded set no longer shows it.
    ''' </summary>
    Public Sub Delete(ByVal objItensListaPrecoReferFornInfo As ItensListaPrecoReferFornInfo)
        Dim objItensListaPrecoReferForn As New ItensListaPrecoReferForn
        
        Try
            ValidaDELETE(objItensListaPrecoReferFornInfo.CodForn_ilprf, objItensListaPrecoReferFornInfo.CodIns_ilprf, objItensListaPrecoReferFornInfo.NumLista_ilprf)
            
            ' The database delete runs before the loaded rows are touched; if it throws, the
            ' loaded rows, cursor and filter stay as they were.
            MyBase.Delete(objItensListaPrecoReferFornInfo)
            ' With nothing loaded there is no local row to drop.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the filter, so both are saved
                ' first and restored afterwards. The caller's position and filter are the same
                ' after the delete as before.
                Me.ArmazenarPosicaoEFiltro()
            
                ' Only the three key columns are needed to find the loaded row.
                Dim PK As ItensListaPrecoReferFornInfo
                PK = New ItensListaPrecoReferFornInfo
        		
                ' Only the key values are copied into the search info, so the other columns of the
                ' caller's info play no part in finding the loaded row.
                PK.CodForn_ilprf = objItensListaPrecoReferFornInfo.CodForn_ilprf 
                PK.CodIns_ilprf = objItensListaPrecoReferFornInfo.CodIns_ilprf 
                PK.NumLista_ilprf = objItensListaPrecoReferFornInfo.NumLista_ilprf 
            
                Me.FindByPrimaryKey(PK)
                ' EOF means the deleted row was never among the loaded rows, so only the restore
                ' is needed.
                If Not Me.DefaultView.EOF Then
	
                    'DELETA NA DEFAULT VIEW 
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                
                    'COMMIT DA DELETAÇÃO NA DEFAULT VIEW 
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, so the saved state is always put back on
                ' this path.
                Me.RestaurarPosicaoFiltro()	
            End If            
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Returns a new info filled from the current row. The caller gets a separate object, not a
    ''' view of the row.
    ''' </summary>
    Public Function GetInfoData() As ItensListaPrecoReferFornInfo
            
        ' Preenche um ItensListaPrecoReferFornInfo com os dados do registro atual.
        Dim info As ItensListaPrecoReferFornInfo
        info = New ItensListaPrecoReferFornInfo
                  
        ' In ADO, EOF or BOF true means there is no current row. The info is returned with its
        ' defaults and nothing is read.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            
            ' An info returned here holds only its constructor defaults, so a caller cannot tell
            ' it apart from a row whose values equal those defaults.
            Return info

        End If
         
        ' Key columns are read with no null check, in the same way as the required Data_ilprf and
        ' UsrAlt_ilprf further down.
        info.NumLista_ilprf = Me.NumLista_ilprf
        info.CodIns_ilprf = Me.CodIns_ilprf
        info.CodForn_ilprf = Me.CodForn_ilprf

        ' For a null column the info field is left unassigned rather than receiving a converted
        ' value.
        If Not MyBase.IsColumnNull("Preco_ilprf") Then
            info.Preco_ilprf = Me.Preco_ilprf
        End If

        If Not MyBase.IsColumnNull("DataCot_ilprf") Then
            info.DataCot_ilprf = Me.DataCot_ilprf
        End If

        ' Data_ilprf and UsrAlt_ilprf are read without a null check, matching the rule that
        ' AddNew(info) and ValidaDados treat them as required.
        info.Data_ilprf = Me.Data_ilprf
        info.UsrAlt_ilprf = Me.UsrAlt_ilprf

        If Not MyBase.IsColumnNull("QtdeMinima_ilprf") Then
            ' Each optional column follows this pattern: the info property is assigned only when
            ' the row value is not NULL, so the info keeps its own default for NULL columns.
            info.QtdeMinima_ilprf = Me.QtdeMinima_ilprf
        End If

        If Not MyBase.IsColumnNull("Multiplo_ilprf") Then
            info.Multiplo_ilprf = Me.Multiplo_ilprf
        End If

        If Not MyBase.IsColumnNull("DiasEntrega_ilprf") Then
            info.DiasEntrega_ilprf = Me.DiasEntrega_ilprf
        End If

        If Not MyBase.IsColumnNull("TipoFrete_ilprf") Then
            info.TipoFrete_ilprf = Me.TipoFrete_ilprf
        End If

        If Not MyBase.IsColumnNull("Observacao_ilprf") Then
            info.Observacao_ilprf = Me.Observacao_ilprf
        End If

        If Not MyBase.IsColumnNull("PorcIPI_ilprf") Then
            info.PorcIPI_ilprf = Me.PorcIPI_ilprf
        End If

        If Not MyBase.IsColumnNull("ValorIPI_ilprf") Then
            info.ValorIPI_ilprf = Me.ValorIPI_ilprf
        End If

        If Not MyBase.IsColumnNull("PorcICMS_ilprf") Then
            info.PorcICMS_ilprf = Me.PorcICMS_ilprf
        End If

        If Not MyBase.IsColumnNull("ValorICMS_ilprf") Then
            info.ValorICMS_ilprf = Me.ValorICMS_ilprf
        End If

        If Not MyBase.IsColumnNull("PorcDifICMS_ilprf") Then
            info.PorcDifICMS_ilprf = Me.PorcDifICMS_ilprf
        End If

        If Not MyBase.IsColumnNull("ValorDifICMS_ilprf") Then
            info.ValorDifICMS_ilprf = Me.ValorDifICMS_ilprf
        End If

        ' The identity Num_ilprf is copied into the info as well, although AddNew(info) does not
        ' copy it back into a row.
        info.Num_ilprf = Me.Num_ilprf
            
        ' Assigning to the function name sets the return value; it is the same info created at the
        ' top of the method.
        GetInfoData = info
    End Function


    #Region "Parameters"
    ''' <summary>
    ''' Every name is "@" plus the column name. GetInsertCommand and AddJoinCondition remove the "@"
    ''' to get the column name back, so the two must stay in step. Each property call goes through
    ''' CriaADODBAParameter again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
    
        Public Shared ReadOnly Property NumLista_ilprf As Parameter
            Get
                ' Size 0 is passed for the fixed-length types Int, DateTime and TinyInt.
                Return UAUADODBUtil.CriaADODBAParameter("@NumLista_ilprf", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property CodIns_ilprf As Parameter
            Get
                ' Size 10; keep it equal to the width of the column.
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ilprf", SqlDbType.VarChar, 10)
            End Get
        End Property
    
        ''' <summary>
        ''' Int with size 0 like NumLista_ilprf; CodForn_ilprf, CodIns_ilprf and NumLista_ilprf are
        ''' the three key parameters used by LoadByPrimaryKey and GetDeleteCommand.
        ''' </summary>
        Public Shared ReadOnly Property CodForn_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_ilprf", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Preco_ilprf As Parameter
            Get
                ' Value columns such as this one are declared with 18 and 6. The percentage
                ' columns PorcIPI_ilprf, PorcICMS_ilprf and PorcDifICMS_ilprf use 8 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_ilprf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        ''' <summary>
        ''' DataCot_ilprf and Data_ilprf both use DateTime with size 0; only Data_ilprf is required
        ''' by ValidaDadosNotNull.
        ''' </summary>
        Public Shared ReadOnly Property DataCot_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCot_ilprf", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Data_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_ilprf", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property UsrAlt_ilprf As Parameter
            Get
                ' Size 8; keep it equal to the width of the column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ilprf", SqlDbType.VarChar, 8)
            End Get
        End Property
    
        Public Shared ReadOnly Property QtdeMinima_ilprf As Parameter
            Get
                ' The numeric columns use the overload that takes an ADO DataTypeEnum and two
                ' sizes, while the integer, date and text columns use the SqlDbType overload with
                ' one size.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeMinima_ilprf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property Multiplo_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Multiplo_ilprf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property DiasEntrega_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DiasEntrega_ilprf", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property TipoFrete_ilprf As Parameter
            Get
                ' TinyInt, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFrete_ilprf", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Observacao_ilprf As Parameter
            Get
                ' Size 500; keep it equal to the width of the column.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_ilprf", SqlDbType.VarChar, 500)
            End Get
        End Property
    
        Public Shared ReadOnly Property PorcIPI_ilprf As Parameter
            Get
                ' With 8 and 6 the largest magnitude that keeps six decimals is 99.999999, against
                ' 999999999999.999999 for the 18 and 6 of the value columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIPI_ilprf", DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorIPI_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorIPI_ilprf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property PorcICMS_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcICMS_ilprf", DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorICMS_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorICMS_ilprf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property PorcDifICMS_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcDifICMS_ilprf", DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorDifICMS_ilprf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDifICMS_ilprf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property Num_ilprf As Parameter
            Get
                ' Bound as the output of SELECT ? = SCOPE_IDENTITY() in the insert.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ilprf", SqlDbType.Int, 0)
            End Get
        End Property
    
    End Class
    #End Region

    #Region "ColumnNames COM"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. Every value here must match the constant of the same
    ''' name in ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class ItensListaPrecoReferFornColumnNames

        ''' <summary>
        ''' COM callers reach these names through the instance returned by ColumnNamesCOM; the Const
        ''' members of ColumnNames are not exposed to them that way.
        ''' </summary>
        Public ReadOnly Property NumLista_ilprf As String
            Get
                Return "NumLista_ilprf"
            End Get
        End Property

        Public ReadOnly Property CodIns_ilprf As String
            Get
                Return "CodIns_ilprf"
            End Get
        End Property

        Public ReadOnly Property CodForn_ilprf As String
            Get
                Return "CodForn_ilprf"
            End Get
        End Property

        Public ReadOnly Property Preco_ilprf As String
            Get
                Return "Preco_ilprf"
            End Get
        End Property

        Public ReadOnly Property DataCot_ilprf As String
            Get
                Return "DataCot_ilprf"
            End Get
        End Property

        Public ReadOnly Property Data_ilprf As String
            Get
                Return "Data_ilprf"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ilprf As String
            Get
                Return "UsrAlt_ilprf"
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_ilprf As String
            Get
                Return "QtdeMinima_ilprf"
            End Get
        End Property

        Public ReadOnly Property Multiplo_ilprf As String
            Get
                Return "Multiplo_ilprf"
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_ilprf As String
            Get
                Return "DiasEntrega_ilprf"
            End Get
        End Property

        Public ReadOnly Property TipoFrete_ilprf As String
            Get
                Return "TipoFrete_ilprf"
            End Get
        End Property

        Public ReadOnly Property Observacao_ilprf As String
            Get
                Return "Observacao_ilprf"
            End Get
        End Property

        Public ReadOnly Property PorcIPI_ilprf As String
            Get
                Return "PorcIPI_ilprf"
            End Get
        End Property

        Public ReadOnly Property ValorIPI_ilprf As String
            Get
                Return "ValorIPI_ilprf"
            End Get
        End Property

        Public ReadOnly Property PorcICMS_ilprf As String
            Get
                Return "PorcICMS_ilprf"
            End Get
        End Property

        Public ReadOnly Property ValorICMS_ilprf As String
            Get
                Return "ValorICMS_ilprf"
            End Get
        End Property

        Public ReadOnly Property PorcDifICMS_ilprf As String
            Get
                Return "PorcDifICMS_ilprf"
            End Get
        End Property

        Public ReadOnly Property ValorDifICMS_ilprf As String
            Get
                Return "ValorDifICMS_ilprf"
            End Get
        End Property

        Public ReadOnly Property Num_ilprf As String
            Get
                ' Num_ilprf is listed here too, although it is not part of the key, so COM callers
                ' can name the identity column as well.
                Return "Num_ilprf"
            End Get
        End Property

    End Class
    #End Region
    
    #Region "ColumnNames"
    ''' <summary>
    ''' Const values are copied into calling assemblies at compile time, so renaming a column here
    ''' needs those callers to be rebuilt.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        
        ''' <summary>
        ''' Each constant equals the Parameters name without the "@" and the string passed to
        ''' GetField in the typed properties; all three have to agree for reads, writes and joins to
        ''' hit the same column.
        ''' </summary>
        Public Const NumLista_ilprf As String = "NumLista_ilprf"
        Public Const CodIns_ilprf As String = "CodIns_ilprf"
        Public Const CodForn_ilprf As String = "CodForn_ilprf"
        Public Const Preco_ilprf As String = "Preco_ilprf"
        Public Const DataCot_ilprf As String = "DataCot_ilprf"
        Public Const Data_ilprf As String = "Data_ilprf"
        Public Const UsrAlt_ilprf As String = "UsrAlt_ilprf"
        Public Const QtdeMinima_ilprf As String = "QtdeMinima_ilprf"
        Public Const Multiplo_ilprf As String = "Multiplo_ilprf"
        Public Const DiasEntrega_ilprf As String = "DiasEntrega_ilprf"
        Public Const TipoFrete_ilprf As String = "TipoFrete_ilprf"
        Public Const Observacao_ilprf As String = "Observacao_ilprf"
        Public Const PorcIPI_ilprf As String = "PorcIPI_ilprf"
        Public Const ValorIPI_ilprf As String = "ValorIPI_ilprf"
        Public Const PorcICMS_ilprf As String = "PorcICMS_ilprf"
        Public Const ValorICMS_ilprf As String = "ValorICMS_ilprf"
        Public Const PorcDifICMS_ilprf As String = "PorcDifICMS_ilprf"
        Public Const ValorDifICMS_ilprf As String = "ValorDifICMS_ilprf"
        ''' <summary>
        ''' Used by GetIdentityField and by the where, aggregate and join builders for the identity
        ''' column.
        ''' </summary>
        Public Const Num_ilprf As String = "Num_ilprf"
    End Class
    #End Region

    #Region "Properties Variables"
    ''' <summary>
    ''' One MyFields per entity, created with the entity and used by every typed property of this
    ''' instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Holds one Field slot per column for each entity instance. The slot is handed to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields 
        
        ''' <summary>
        ''' No code in this class assigns these slots directly; they are only passed to GetField
        ''' together with the column name.
        ''' </summary>
        Public Property NumLista_ilprf As Field
        Public Property CodIns_ilprf As Field
        Public Property CodForn_ilprf As Field
        Public Property Preco_ilprf As Field
        Public Property DataCot_ilprf As Field
        Public Property Data_ilprf As Field
        Public Property UsrAlt_ilprf As Field
        Public Property QtdeMinima_ilprf As Field
        Public Property Multiplo_ilprf As Field
        Public Property DiasEntrega_ilprf As Field
        Public Property TipoFrete_ilprf As Field
        Public Property Observacao_ilprf As Field
        Public Property PorcIPI_ilprf As Field
        Public Property ValorIPI_ilprf As Field
        Public Property PorcICMS_ilprf As Field
        Public Property ValorICMS_ilprf As Field
        Public Property PorcDifICMS_ilprf As Field
        Public Property ValorDifICMS_ilprf As Field
        Public Property Num_ilprf As Field
    End Class    
    #End Region
    
    #Region "Where Clause"
    ''' <summary>
    ''' Created once per entity. Every condition made through it goes to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' The clause holds this entity, so every condition it creates is registered on this
            ' entity's Query under its QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause 
        End Get
    End Property    

    Private _whereClause As WhereClause = Nothing
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
    
        ''' <summary>
        ''' The entity is kept as a BusinessEntity; the clause uses only its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Properties of TearOffWhereParameter add a new condition on every access. Use them when
        ''' one column needs more than one independent condition; the cached properties of
        ''' WhereClause add at most one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created once per WhereClause, so all tear-off conditions of this entity go
                ' through one TearOffWhereParameter.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reaches the entity through the clause it is given, so its conditions go
            ''' to the same Query as the cached properties.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumLista_ilprf() As WhereParameter
                Get
                    ' Each get builds a new Equal condition and registers it with the query under
                    ' QuerySource.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLista_ilprf, Parameters.NumLista_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_ilprf() As WhereParameter
                Get
                    ' Every column starts with Operand.Equal here; the parameter descriptor passed
                    ' along is the one from Parameters, with the same type and size as in the
                    ' insert.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_ilprf, Parameters.CodIns_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_ilprf, Parameters.CodForn_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_ilprf, Parameters.Preco_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCot_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCot_ilprf, Parameters.DataCot_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_ilprf, Parameters.Data_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ilprf, Parameters.UsrAlt_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeMinima_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeMinima_ilprf, Parameters.QtdeMinima_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Multiplo_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Multiplo_ilprf, Parameters.Multiplo_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasEntrega_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasEntrega_ilprf, Parameters.DiasEntrega_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoFrete_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFrete_ilprf, Parameters.TipoFrete_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_ilprf, Parameters.Observacao_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIPI_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIPI_ilprf, Parameters.PorcIPI_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorIPI_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorIPI_ilprf, Parameters.ValorIPI_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcICMS_ilprf, Parameters.PorcICMS_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorICMS_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorICMS_ilprf, Parameters.ValorICMS_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDifICMS_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDifICMS_ilprf, Parameters.PorcDifICMS_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDifICMS_ilprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDifICMS_ilprf, Parameters.ValorDifICMS_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ilprf() As WhereParameter
                Get
                    ' The identity can be filtered like any other column, even though
                    ' LoadByPrimaryKey and Delete do not use it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ilprf, Parameters.Num_ilprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning WhereClause, through which each property reaches the
            ''' entity's Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
        
        ''' <summary>
        ''' The first access adds the condition. Later accesses return the same object and add
        ''' nothing, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property NumLista_ilprf() As WhereParameter 
            Get
                If _NumLista_ilprf_W Is Nothing Then
                    _NumLista_ilprf_W = TearOff.NumLista_ilprf
                End If
                Return _NumLista_ilprf_W
            End Get
        End Property

        Public ReadOnly Property CodIns_ilprf() As WhereParameter 
            Get
                If _CodIns_ilprf_W Is Nothing Then
                    ' Mixing TearOff.CodIns_ilprf and this property yields the one cached
                    ' condition plus each torn-off one, all registered on the same query.
                    _CodIns_ilprf_W = TearOff.CodIns_ilprf
                End If
                Return _CodIns_ilprf_W
            End Get
        End Property

        Public ReadOnly Property CodForn_ilprf() As WhereParameter 
            Get
                If _CodForn_ilprf_W Is Nothing Then
                    _CodForn_ilprf_W = TearOff.CodForn_ilprf
                End If
                Return _CodForn_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Preco_ilprf() As WhereParameter 
            Get
                If _Preco_ilprf_W Is Nothing Then
                    _Preco_ilprf_W = TearOff.Preco_ilprf
                End If
                Return _Preco_ilprf_W
            End Get
        End Property

        Public ReadOnly Property DataCot_ilprf() As WhereParameter 
            Get
                If _DataCot_ilprf_W Is Nothing Then
                    _DataCot_ilprf_W = TearOff.DataCot_ilprf
                End If
                Return _DataCot_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Data_ilprf() As WhereParameter 
            Get
                If _Data_ilprf_W Is Nothing Then
                    _Data_ilprf_W = TearOff.Data_ilprf
                End If
                Return _Data_ilprf_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ilprf() As WhereParameter 
            Get
                If _UsrAlt_ilprf_W Is Nothing Then
                    _UsrAlt_ilprf_W = TearOff.UsrAlt_ilprf
                End If
                Return _UsrAlt_ilprf_W
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_ilprf() As WhereParameter 
            Get
                If _QtdeMinima_ilprf_W Is Nothing Then
                    _QtdeMinima_ilprf_W = TearOff.QtdeMinima_ilprf
                End If
                Return _QtdeMinima_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Multiplo_ilprf() As WhereParameter 
            Get
                If _Multiplo_ilprf_W Is Nothing Then
                    _Multiplo_ilprf_W = TearOff.Multiplo_ilprf
                End If
                Return _Multiplo_ilprf_W
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_ilprf() As WhereParameter 
            Get
                If _DiasEntrega_ilprf_W Is Nothing Then
                    _DiasEntrega_ilprf_W = TearOff.DiasEntrega_ilprf
                End If
                Return _DiasEntrega_ilprf_W
            End Get
        End Property

        Public ReadOnly Property TipoFrete_ilprf() As WhereParameter 
            Get
                If _TipoFrete_ilprf_W Is Nothing Then
                    _TipoFrete_ilprf_W = TearOff.TipoFrete_ilprf
                End If
                Return _TipoFrete_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Observacao_ilprf() As WhereParameter 
            Get
                If _Observacao_ilprf_W Is Nothing Then
                    _Observacao_ilprf_W = TearOff.Observacao_ilprf
                End If
                Return _Observacao_ilprf_W
            End Get
        End Property

        Public ReadOnly Property PorcIPI_ilprf() As WhereParameter 
            Get
                If _PorcIPI_ilprf_W Is Nothing Then
                    _PorcIPI_ilprf_W = TearOff.PorcIPI_ilprf
                End If
                Return _PorcIPI_ilprf_W
            End Get
        End Property

        Public ReadOnly Property ValorIPI_ilprf() As WhereParameter 
            Get
                If _ValorIPI_ilprf_W Is Nothing Then
                    _ValorIPI_ilprf_W = TearOff.ValorIPI_ilprf
                End If
                Return _ValorIPI_ilprf_W
            End Get
        End Property

        Public ReadOnly Property PorcICMS_ilprf() As WhereParameter 
            Get
                If _PorcICMS_ilprf_W Is Nothing Then
                    _PorcICMS_ilprf_W = TearOff.PorcICMS_ilprf
                End If
                Return _PorcICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property ValorICMS_ilprf() As WhereParameter 
            Get
                If _ValorICMS_ilprf_W Is Nothing Then
                    _ValorICMS_ilprf_W = TearOff.ValorICMS_ilprf
                End If
                Return _ValorICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property PorcDifICMS_ilprf() As WhereParameter 
            Get
                If _PorcDifICMS_ilprf_W Is Nothing Then
                    _PorcDifICMS_ilprf_W = TearOff.PorcDifICMS_ilprf
                End If
                Return _PorcDifICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property ValorDifICMS_ilprf() As WhereParameter 
            Get
                If _ValorDifICMS_ilprf_W Is Nothing Then
                    _ValorDifICMS_ilprf_W = TearOff.ValorDifICMS_ilprf
                End If
                Return _ValorDifICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Num_ilprf() As WhereParameter 
            Get
                If _Num_ilprf_W Is Nothing Then
                    _Num_ilprf_W = TearOff.Num_ilprf
                End If
                Return _Num_ilprf_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; Nothing means no condition has been registered through the
        ''' cached property since the last reset.
        ''' </summary>
        Private _NumLista_ilprf_W As WhereParameter = Nothing
        Private _CodIns_ilprf_W As WhereParameter = Nothing
        Private _CodForn_ilprf_W As WhereParameter = Nothing
        Private _Preco_ilprf_W As WhereParameter = Nothing
        Private _DataCot_ilprf_W As WhereParameter = Nothing
        Private _Data_ilprf_W As WhereParameter = Nothing
        Private _UsrAlt_ilprf_W As WhereParameter = Nothing
        Private _QtdeMinima_ilprf_W As WhereParameter = Nothing
        Private _Multiplo_ilprf_W As WhereParameter = Nothing
        Private _DiasEntrega_ilprf_W As WhereParameter = Nothing
        Private _TipoFrete_ilprf_W As WhereParameter = Nothing
        Private _Observacao_ilprf_W As WhereParameter = Nothing
        Private _PorcIPI_ilprf_W As WhereParameter = Nothing
        Private _ValorIPI_ilprf_W As WhereParameter = Nothing
        Private _PorcICMS_ilprf_W As WhereParameter = Nothing
        Private _ValorICMS_ilprf_W As WhereParameter = Nothing
        Private _PorcDifICMS_ilprf_W As WhereParameter = Nothing
        Private _ValorDifICMS_ilprf_W As WhereParameter = Nothing
        Private _Num_ilprf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and flushes the query's where list in one step. Clearing
        ''' only the cache would leave the old conditions in the query, and the next access would
        ''' add a second condition for the same column. Flushing only would leave cached conditions
        ''' that are no longer in the query and that are never added again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumLista_ilprf_W = Nothing
            _CodIns_ilprf_W = Nothing
            _CodForn_ilprf_W = Nothing
            _Preco_ilprf_W = Nothing
            _DataCot_ilprf_W = Nothing
            _Data_ilprf_W = Nothing
            _UsrAlt_ilprf_W = Nothing
            _QtdeMinima_ilprf_W = Nothing
            _Multiplo_ilprf_W = Nothing
            _DiasEntrega_ilprf_W = Nothing
            _TipoFrete_ilprf_W = Nothing
            _Observacao_ilprf_W = Nothing
            _PorcIPI_ilprf_W = Nothing
            _ValorIPI_ilprf_W = Nothing
            _PorcICMS_ilprf_W = Nothing
            _ValorICMS_ilprf_W = Nothing
            _PorcDifICMS_ilprf_W = Nothing
            _ValorDifICMS_ilprf_W = Nothing
            _Num_ilprf_W = Nothing
            ' Conditions added through TearOff are also registered in the query's where list, so
            ' this flush removes them as well.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class
    #End Region	

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Created once per entity. Every aggregate made through it goes to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Created on first access; all aggregates of this entity then go through the same
            ' AggregateClause and its tear-off.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause
    
        ''' <summary>
        ''' Like WhereClause, the entity is kept only to reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Properties of TearOffAggregateParameter add a new aggregate on every access, for the
        ''' same column more than once.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' One tear-off per AggregateClause; each of its properties adds a new aggregate
                ' every time it is read.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumLista_ilprf() As AggregateParameter
                Get
                    ' Each get builds a new aggregate parameter and adds it to the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_ilprf, Parameters.NumLista_ilprf)
                    ' AddAggregateParameter is given no table name, unlike AddWhereParemeter,
                    ' which receives QuerySource with each condition.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_ilprf, Parameters.CodIns_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_ilprf, Parameters.CodForn_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_ilprf, Parameters.Preco_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCot_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCot_ilprf, Parameters.DataCot_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_ilprf, Parameters.Data_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ilprf, Parameters.UsrAlt_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeMinima_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeMinima_ilprf, Parameters.QtdeMinima_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Multiplo_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Multiplo_ilprf, Parameters.Multiplo_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasEntrega_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasEntrega_ilprf, Parameters.DiasEntrega_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoFrete_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFrete_ilprf, Parameters.TipoFrete_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_ilprf, Parameters.Observacao_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIPI_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcIPI_ilprf, Parameters.PorcIPI_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorIPI_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorIPI_ilprf, Parameters.ValorIPI_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcICMS_ilprf, Parameters.PorcICMS_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorICMS_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorICMS_ilprf, Parameters.ValorICMS_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDifICMS_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDifICMS_ilprf, Parameters.PorcDifICMS_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDifICMS_ilprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDifICMS_ilprf, Parameters.ValorDifICMS_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ilprf() As AggregateParameter
                Get
                    ' The identity column can be aggregated like any other, using the Int
                    ' parameter descriptor from Parameters.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ilprf, Parameters.Num_ilprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning AggregateClause, through which each property reaches
            ''' the entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
        
        ''' <summary>
        ''' The first access adds the aggregate. Later accesses return the same object until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumLista_ilprf() As AggregateParameter 
            Get
                If _NumLista_ilprf_W Is Nothing Then
                    ' Same caching as the where clause: one aggregate per column until
                    ' AggregateClauseReset clears the slot.
                    _NumLista_ilprf_W = TearOff.NumLista_ilprf
                End If
                Return _NumLista_ilprf_W
            End Get
        End Property

        Public ReadOnly Property CodIns_ilprf() As AggregateParameter 
            Get
                If _CodIns_ilprf_W Is Nothing Then
                    _CodIns_ilprf_W = TearOff.CodIns_ilprf
                End If
                Return _CodIns_ilprf_W
            End Get
        End Property

        Public ReadOnly Property CodForn_ilprf() As AggregateParameter 
            Get
                If _CodForn_ilprf_W Is Nothing Then
                    _CodForn_ilprf_W = TearOff.CodForn_ilprf
                End If
                Return _CodForn_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Preco_ilprf() As AggregateParameter 
            Get
                If _Preco_ilprf_W Is Nothing Then
                    _Preco_ilprf_W = TearOff.Preco_ilprf
                End If
                Return _Preco_ilprf_W
            End Get
        End Property

        Public ReadOnly Property DataCot_ilprf() As AggregateParameter 
            Get
                If _DataCot_ilprf_W Is Nothing Then
                    _DataCot_ilprf_W = TearOff.DataCot_ilprf
                End If
                Return _DataCot_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Data_ilprf() As AggregateParameter 
            Get
                If _Data_ilprf_W Is Nothing Then
                    _Data_ilprf_W = TearOff.Data_ilprf
                End If
                Return _Data_ilprf_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ilprf() As AggregateParameter 
            Get
                If _UsrAlt_ilprf_W Is Nothing Then
                    _UsrAlt_ilprf_W = TearOff.UsrAlt_ilprf
                End If
                Return _UsrAlt_ilprf_W
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_ilprf() As AggregateParameter 
            Get
                If _QtdeMinima_ilprf_W Is Nothing Then
                    _QtdeMinima_ilprf_W = TearOff.QtdeMinima_ilprf
                End If
                Return _QtdeMinima_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Multiplo_ilprf() As AggregateParameter 
            Get
                If _Multiplo_ilprf_W Is Nothing Then
                    _Multiplo_ilprf_W = TearOff.Multiplo_ilprf
                End If
                Return _Multiplo_ilprf_W
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_ilprf() As AggregateParameter 
            Get
                If _DiasEntrega_ilprf_W Is Nothing Then
                    _DiasEntrega_ilprf_W = TearOff.DiasEntrega_ilprf
                End If
                Return _DiasEntrega_ilprf_W
            End Get
        End Property

        Public ReadOnly Property TipoFrete_ilprf() As AggregateParameter 
            Get
                If _TipoFrete_ilprf_W Is Nothing Then
                    _TipoFrete_ilprf_W = TearOff.TipoFrete_ilprf
                End If
                Return _TipoFrete_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Observacao_ilprf() As AggregateParameter 
            Get
                If _Observacao_ilprf_W Is Nothing Then
                    _Observacao_ilprf_W = TearOff.Observacao_ilprf
                End If
                Return _Observacao_ilprf_W
            End Get
        End Property

        Public ReadOnly Property PorcIPI_ilprf() As AggregateParameter 
            Get
                If _PorcIPI_ilprf_W Is Nothing Then
                    _PorcIPI_ilprf_W = TearOff.PorcIPI_ilprf
                End If
                Return _PorcIPI_ilprf_W
            End Get
        End Property

        Public ReadOnly Property ValorIPI_ilprf() As AggregateParameter 
            Get
                If _ValorIPI_ilprf_W Is Nothing Then
                    _ValorIPI_ilprf_W = TearOff.ValorIPI_ilprf
                End If
                Return _ValorIPI_ilprf_W
            End Get
        End Property

        Public ReadOnly Property PorcICMS_ilprf() As AggregateParameter 
            Get
                If _PorcICMS_ilprf_W Is Nothing Then
                    _PorcICMS_ilprf_W = TearOff.PorcICMS_ilprf
                End If
                Return _PorcICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property ValorICMS_ilprf() As AggregateParameter 
            Get
                If _ValorICMS_ilprf_W Is Nothing Then
                    _ValorICMS_ilprf_W = TearOff.ValorICMS_ilprf
                End If
                Return _ValorICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property PorcDifICMS_ilprf() As AggregateParameter 
            Get
                If _PorcDifICMS_ilprf_W Is Nothing Then
                    _PorcDifICMS_ilprf_W = TearOff.PorcDifICMS_ilprf
                End If
                Return _PorcDifICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property ValorDifICMS_ilprf() As AggregateParameter 
            Get
                If _ValorDifICMS_ilprf_W Is Nothing Then
                    _ValorDifICMS_ilprf_W = TearOff.ValorDifICMS_ilprf
                End If
                Return _ValorDifICMS_ilprf_W
            End Get
        End Property

        Public ReadOnly Property Num_ilprf() As AggregateParameter 
            Get
                If _Num_ilprf_W Is Nothing Then
                    _Num_ilprf_W = TearOff.Num_ilprf
                End If
                Return _Num_ilprf_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; Nothing means no aggregate has been added through the cached
        ''' property since the last reset.
        ''' </summary>
        Private _NumLista_ilprf_W As AggregateParameter = Nothing
        Private _CodIns_ilprf_W As AggregateParameter = Nothing
        Private _CodForn_ilprf_W As AggregateParameter = Nothing
        Private _Preco_ilprf_W As AggregateParameter = Nothing
        Private _DataCot_ilprf_W As AggregateParameter = Nothing
        Private _Data_ilprf_W As AggregateParameter = Nothing
        Private _UsrAlt_ilprf_W As AggregateParameter = Nothing
        Private _QtdeMinima_ilprf_W As AggregateParameter = Nothing
        Private _Multiplo_ilprf_W As AggregateParameter = Nothing
        Private _DiasEntrega_ilprf_W As AggregateParameter = Nothing
        Private _TipoFrete_ilprf_W As AggregateParameter = Nothing
        Private _Observacao_ilprf_W As AggregateParameter = Nothing
        Private _PorcIPI_ilprf_W As AggregateParameter = Nothing
        Private _ValorIPI_ilprf_W As AggregateParameter = Nothing
        Private _PorcICMS_ilprf_W As AggregateParameter = Nothing
        Private _ValorICMS_ilprf_W As AggregateParameter = Nothing
        Private _PorcDifICMS_ilprf_W As AggregateParameter = Nothing
        Private _ValorDifICMS_ilprf_W As AggregateParameter = Nothing
        Private _Num_ilprf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregates together, so no cached aggregate is
        ''' left outside the query and no flushed one is added twice.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumLista_ilprf_W = Nothing
            _CodIns_ilprf_W = Nothing
            _CodForn_ilprf_W = Nothing
            _Preco_ilprf_W = Nothing
            _DataCot_ilprf_W = Nothing
            _Data_ilprf_W = Nothing
            _UsrAlt_ilprf_W = Nothing
            _QtdeMinima_ilprf_W = Nothing
            _Multiplo_ilprf_W = Nothing
            _DiasEntrega_ilprf_W = Nothing
            _TipoFrete_ilprf_W = Nothing
            _Observacao_ilprf_W = Nothing
            _PorcIPI_ilprf_W = Nothing
            _ValorIPI_ilprf_W = Nothing
            _PorcICMS_ilprf_W = Nothing
            _ValorICMS_ilprf_W = Nothing
            _PorcDifICMS_ilprf_W = Nothing
            _ValorDifICMS_ilprf_W = Nothing
            _Num_ilprf_W = Nothing
            ' Aggregates added through TearOff are registered in the same query list, so this
            ' flush removes them as well.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class
    #End Region	

    #Region "Join_"	
    ''' <summary>
    ''' Wraps one JoinParameter. Its conditions live in JoinParameter.JoinConditions, keyed by the
    ''' text of the from-column, so they outlive any single JoinClause object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter comes from the JoinsProxy list; this wrapper adds no state of its own
        ''' besides the tear-off and the cache slots.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            
            Me._joinparameter = JParameter
            
        End Sub
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works on the JoinParameter directly, not on this clause, so its
                    ' conditions land in JoinParameter.JoinConditions where other JoinClause
                    ' objects can find them.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result; the name is passed on unchanged.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Removes every result column added through AddResultColumn for this join, leaving the
            ' join conditions in place.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' Clears the shared JoinConditions together with this clause's cache; another
            ' JoinClause for the same alias still holds its own cached conditions, which are no
            ' longer in the list.
            Me._joinparameter.JoinConditions.Clear()
            Me._NumLista_ilprf_J = Nothing
            Me._CodIns_ilprf_J = Nothing
            Me._CodForn_ilprf_J = Nothing
            Me._Preco_ilprf_J = Nothing
            Me._DataCot_ilprf_J = Nothing
            Me._Data_ilprf_J = Nothing
            Me._UsrAlt_ilprf_J = Nothing
            Me._QtdeMinima_ilprf_J = Nothing
            Me._Multiplo_ilprf_J = Nothing
            Me._DiasEntrega_ilprf_J = Nothing
            Me._TipoFrete_ilprf_J = Nothing
            Me._Observacao_ilprf_J = Nothing
            Me._PorcIPI_ilprf_J = Nothing
            Me._ValorIPI_ilprf_J = Nothing
            Me._PorcICMS_ilprf_J = Nothing
            Me._ValorICMS_ilprf_J = Nothing
            Me._PorcDifICMS_ilprf_J = Nothing
            Me._ValorDifICMS_ilprf_J = Nothing
            Me._Num_ilprf_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Returns the condition for this column, creating it only when the key is new. Repeated
        ''' calls with the same column and join clause return the same condition instead of adding
        ''' duplicates.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            'Realiza o ajuste para identificar qual deve ser o "From Join"
            Dim strFromColumn As String
            If FromJoinClause Is Nothing Then
                ' Without a from-clause the key is the bare column name, which is the same key the
                ' TearOffJoinParameter properties use.
                strFromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a from-clause the key is qualified by its alias; alias "F" and
                ' "@CodForn_ilprf" give "[F].[CodForn_ilprf]".
                strFromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            'Armazena os joinConditions Ja criado para que seja atualizado ao inves de inserido varias vezes.
            Dim jConCriados As JoinCondition  
            ' The key is the text built above, so a bare column and the same column qualified by
            ' an alias are two separate conditions.
            If Me._joinparameter.JoinConditions.ContainsKey(strFromColumn) Then
                ' An existing condition is returned as it is, and the Operand argument is then
                ' ignored: a later call with a different operand still gets the condition with its
                ' first operand.
                jConCriados = Me._joinparameter.JoinConditions(strFromColumn) 
            Else
                ' The arguments follow the TearOff form except the last, which is Nothing here
                ' where the TearOff properties pass the table name.
                jConCriados = New JoinCondition(strFromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored in the shared JoinConditions under strFromColumn, so the next call with
                ' the same column and clause finds it.
                Me._joinparameter.AddJoinCondition(jConCriados)
            End If

            Return jConCriados
            
        End Function


        ''' <summary>
        ''' Caches on this JoinClause only. JoinsProxy returns a new JoinClause on each lookup, so
        ''' this cache lasts only while the caller keeps the object. The condition itself persists
        ''' in JoinConditions.
        ''' </summary>
        Public ReadOnly Property NumLista_ilprf() As JoinCondition 
            Get
                If _NumLista_ilprf_J Is Nothing Then
                    _NumLista_ilprf_J = TearOff.NumLista_ilprf
                End If
                Return _NumLista_ilprf_J
            End Get
        End Property

        Public ReadOnly Property CodIns_ilprf() As JoinCondition 
            Get
                If _CodIns_ilprf_J Is Nothing Then
                    _CodIns_ilprf_J = TearOff.CodIns_ilprf
                End If
                Return _CodIns_ilprf_J
            End Get
        End Property

        Public ReadOnly Property CodForn_ilprf() As JoinCondition 
            Get
                If _CodForn_ilprf_J Is Nothing Then
                    _CodForn_ilprf_J = TearOff.CodForn_ilprf
                End If
                Return _CodForn_ilprf_J
            End Get
        End Property

        Public ReadOnly Property Preco_ilprf() As JoinCondition 
            Get
                If _Preco_ilprf_J Is Nothing Then
                    _Preco_ilprf_J = TearOff.Preco_ilprf
                End If
                Return _Preco_ilprf_J
            End Get
        End Property

        Public ReadOnly Property DataCot_ilprf() As JoinCondition 
            Get
                If _DataCot_ilprf_J Is Nothing Then
                    _DataCot_ilprf_J = TearOff.DataCot_ilprf
                End If
                Return _DataCot_ilprf_J
            End Get
        End Property

        Public ReadOnly Property Data_ilprf() As JoinCondition 
            Get
                If _Data_ilprf_J Is Nothing Then
                    _Data_ilprf_J = TearOff.Data_ilprf
                End If
                Return _Data_ilprf_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ilprf() As JoinCondition 
            Get
                If _UsrAlt_ilprf_J Is Nothing Then
                    _UsrAlt_ilprf_J = TearOff.UsrAlt_ilprf
                End If
                Return _UsrAlt_ilprf_J
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_ilprf() As JoinCondition 
            Get
                If _QtdeMinima_ilprf_J Is Nothing Then
                    _QtdeMinima_ilprf_J = TearOff.QtdeMinima_ilprf
                End If
                Return _QtdeMinima_ilprf_J
            End Get
        End Property

        Public ReadOnly Property Multiplo_ilprf() As JoinCondition 
            Get
                If _Multiplo_ilprf_J Is Nothing Then
                    _Multiplo_ilprf_J = TearOff.Multiplo_ilprf
                End If
                Return _Multiplo_ilprf_J
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_ilprf() As JoinCondition 
            Get
                If _DiasEntrega_ilprf_J Is Nothing Then
                    _DiasEntrega_ilprf_J = TearOff.DiasEntrega_ilprf
                End If
                Return _DiasEntrega_ilprf_J
            End Get
        End Property

        Public ReadOnly Property TipoFrete_ilprf() As JoinCondition 
            Get
                If _TipoFrete_ilprf_J Is Nothing Then
                    _TipoFrete_ilprf_J = TearOff.TipoFrete_ilprf
                End If
                Return _TipoFrete_ilprf_J
            End Get
        End Property

        Public ReadOnly Property Observacao_ilprf() As JoinCondition 
            Get
                If _Observacao_ilprf_J Is Nothing Then
                    _Observacao_ilprf_J = TearOff.Observacao_ilprf
                End If
                Return _Observacao_ilprf_J
            End Get
        End Property

        Public ReadOnly Property PorcIPI_ilprf() As JoinCondition 
            Get
                If _PorcIPI_ilprf_J Is Nothing Then
                    _PorcIPI_ilprf_J = TearOff.PorcIPI_ilprf
                End If
                Return _PorcIPI_ilprf_J
            End Get
        End Property

        Public ReadOnly Property ValorIPI_ilprf() As JoinCondition 
            Get
                If _ValorIPI_ilprf_J Is Nothing Then
                    _ValorIPI_ilprf_J = TearOff.ValorIPI_ilprf
                End If
                Return _ValorIPI_ilprf_J
            End Get
        End Property

        Public ReadOnly Property PorcICMS_ilprf() As JoinCondition 
            Get
                If _PorcICMS_ilprf_J Is Nothing Then
                    _PorcICMS_ilprf_J = TearOff.PorcICMS_ilprf
                End If
                Return _PorcICMS_ilprf_J
            End Get
        End Property

        Public ReadOnly Property ValorICMS_ilprf() As JoinCondition 
            Get
                If _ValorICMS_ilprf_J Is Nothing Then
                    _ValorICMS_ilprf_J = TearOff.ValorICMS_ilprf
                End If
                Return _ValorICMS_ilprf_J
            End Get
        End Property

        Public ReadOnly Property PorcDifICMS_ilprf() As JoinCondition 
            Get
                If _PorcDifICMS_ilprf_J Is Nothing Then
                    _PorcDifICMS_ilprf_J = TearOff.PorcDifICMS_ilprf
                End If
                Return _PorcDifICMS_ilprf_J
            End Get
        End Property

        Public ReadOnly Property ValorDifICMS_ilprf() As JoinCondition 
            Get
                If _ValorDifICMS_ilprf_J Is Nothing Then
                    _ValorDifICMS_ilprf_J = TearOff.ValorDifICMS_ilprf
                End If
                Return _ValorDifICMS_ilprf_J
            End Get
        End Property

        Public ReadOnly Property Num_ilprf() As JoinCondition 
            Get
                If _Num_ilprf_J Is Nothing Then
                    _Num_ilprf_J = TearOff.Num_ilprf
                End If
                Return _Num_ilprf_J
            End Get
        End Property

        ''' <summary>
        ''' Per-object cache; ClearJoinConditions resets all of these together with the shared list.
        ''' </summary>
        Private _NumLista_ilprf_J As JoinCondition = Nothing
        Private _CodIns_ilprf_J As JoinCondition = Nothing
        Private _CodForn_ilprf_J As JoinCondition = Nothing
        Private _Preco_ilprf_J As JoinCondition = Nothing
        Private _DataCot_ilprf_J As JoinCondition = Nothing
        Private _Data_ilprf_J As JoinCondition = Nothing
        Private _UsrAlt_ilprf_J As JoinCondition = Nothing
        Private _QtdeMinima_ilprf_J As JoinCondition = Nothing
        Private _Multiplo_ilprf_J As JoinCondition = Nothing
        Private _DiasEntrega_ilprf_J As JoinCondition = Nothing
        Private _TipoFrete_ilprf_J As JoinCondition = Nothing
        Private _Observacao_ilprf_J As JoinCondition = Nothing
        Private _PorcIPI_ilprf_J As JoinCondition = Nothing
        Private _ValorIPI_ilprf_J As JoinCondition = Nothing
        Private _PorcICMS_ilprf_J As JoinCondition = Nothing
        Private _ValorICMS_ilprf_J As JoinCondition = Nothing
        Private _PorcDifICMS_ilprf_J As JoinCondition = Nothing
        Private _ValorDifICMS_ilprf_J As JoinCondition = Nothing
        Private _Num_ilprf_J As JoinCondition = Nothing
        
        ''' <summary>
        ''' The wrapped JoinParameter; AddJoinCondition also reads the JoinedAlias of the
        ''' JoinParameter held by another JoinClause passed as FromJoinClause.
        ''' </summary>
        Private _joinparameter As JoinParameter


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' The tear-off keeps the JoinParameter itself, so it reads and writes the same
                ' JoinConditions as AddJoinCondition.
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumLista_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    ' Keyed by the plain column name, the same key AddJoinCondition builds when
                    ' FromJoinClause is Nothing. Both paths share one condition for a column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLista_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.NumLista_ilprf)
                    Else

                        ' The last argument names this table for the new condition.
                        joinCondition_ = New JoinCondition(ColumnNames.NumLista_ilprf, Parameters.NumLista_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property CodIns_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.CodIns_ilprf)
                    Else

                        ' Example: the first read creates the condition under the key
                        ' "CodIns_ilprf" and adds it; a second read finds that key and returns the
                        ' same object.
                        joinCondition_ = New JoinCondition(ColumnNames.CodIns_ilprf, Parameters.CodIns_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property CodForn_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.CodForn_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.CodForn_ilprf, Parameters.CodForn_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property Preco_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.Preco_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.Preco_ilprf, Parameters.Preco_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property DataCot_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCot_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.DataCot_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.DataCot_ilprf, Parameters.DataCot_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property Data_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.Data_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.Data_ilprf, Parameters.Data_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.UsrAlt_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.UsrAlt_ilprf, Parameters.UsrAlt_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property QtdeMinima_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeMinima_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.QtdeMinima_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.QtdeMinima_ilprf, Parameters.QtdeMinima_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property Multiplo_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Multiplo_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.Multiplo_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.Multiplo_ilprf, Parameters.Multiplo_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property DiasEntrega_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DiasEntrega_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.DiasEntrega_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.DiasEntrega_ilprf, Parameters.DiasEntrega_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property TipoFrete_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFrete_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.TipoFrete_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.TipoFrete_ilprf, Parameters.TipoFrete_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property Observacao_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.Observacao_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.Observacao_ilprf, Parameters.Observacao_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property PorcIPI_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcIPI_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.PorcIPI_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.PorcIPI_ilprf, Parameters.PorcIPI_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property ValorIPI_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorIPI_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.ValorIPI_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.ValorIPI_ilprf, Parameters.ValorIPI_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property PorcICMS_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcICMS_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.PorcICMS_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.PorcICMS_ilprf, Parameters.PorcICMS_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property ValorICMS_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorICMS_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.ValorICMS_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.ValorICMS_ilprf, Parameters.ValorICMS_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property PorcDifICMS_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcDifICMS_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.PorcDifICMS_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.PorcDifICMS_ilprf, Parameters.PorcDifICMS_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property ValorDifICMS_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDifICMS_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.ValorDifICMS_ilprf)
                    Else

                        joinCondition_ = New JoinCondition(ColumnNames.ValorDifICMS_ilprf, Parameters.ValorDifICMS_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property

            Public ReadOnly Property Num_ilprf() As JoinCondition
                Get
                    Dim joinCondition_ As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ilprf) Then
                        joinCondition_ = Me._clause.JoinConditions(ColumnNames.Num_ilprf)
                    Else

                        ' The identity column can serve as a join column too, keyed by "Num_ilprf"
                        ' like any other.
                        joinCondition_ = New JoinCondition(ColumnNames.Num_ilprf, Parameters.Num_ilprf, "", WhereParameter.Operand.Equal, False, Nothing, "ItensListaPrecoReferForn")
                        Me._clause.AddJoinCondition(joinCondition_)
                    End If

                    Return joinCondition_
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions every property here reads and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
                
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        
        ''' <summary>
        ''' Returns a new JoinClause wrapping the stored JoinParameter on each access, or Nothing
        ''' for an alias not in the list, so callers have to check before use.
        ''' </summary>
        Public Default ReadOnly Property Table(ByVal JoinedAlias As String) As JoinClause
            Get

                ' Contains is checked first, so an unknown alias returns Nothing instead of
                ' reaching MyBase.Item.
                If Me.Contains(JoinedAlias) Then
                    ' Example: reading Joins("F").CodForn_ilprf twice creates two JoinClause
                    ' objects, yet both return the one condition stored under "CodForn_ilprf" in
                    ' the shared JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else 
                    Return Nothing
                End If
            End Get            
        End Property
        
    End Class
    
    #End Region	
   
End Class
