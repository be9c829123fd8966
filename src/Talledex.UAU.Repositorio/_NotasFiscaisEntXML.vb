' Maps one table, named by QuerySource, to an ADO-backed entity. Typed properties read and write
' fields of the current row, and the s_ properties give the same values as text, where empty text
' means null. The Info-object methods validate a NotasFiscaisEntXMLInfo, then either copy it into
' the loaded row or hand it to the base class to insert, alter or delete. Queries are built
' through three lazily created helpers, Where, Aggregate and Joins. Each per-column property
' registers one condition on the shared Query object until the matching reset clears it. The
' insert, update and delete builders all use CreateParameters, which appends Identificador_nfe
' last so that the positional markers of the generated INSERT line up with it.
#Region "Includes"
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports UAUADODB.CommandTypeEnum
Imports UAUADODB._Command
Imports UAUADODB._Parameter
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#End Region


''' <summary>
''' Abstract base for the entity. Data access itself goes through SqlClientEntity members such as
''' LoadFromSql, GetField, FindByPrimaryKey and the base Insert, Alter and Delete. This class
''' supplies the table name, one parameter definition per column, and the SQL text the base class
''' runs for insert, update and delete.
''' </summary>
Public MustInherit Class _NotasFiscaisEntXML
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey,
		' the INSERT and DELETE texts, and the table argument of each registered where parameter.
		' The join tear-off passes its own literal table name instead, so changing QuerySource
		' does not change the join conditions.
		Me.QuerySource = "NotasFiscaisEntXML"
	End Sub

	Public Overrides Sub AddNew()
		' Only forwards to the base. The overload that takes a NotasFiscaisEntXMLInfo calls
		' MyBase.AddNew directly, so code added to this override would not run on that path.
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
   		' An unfiltered read needs no parameters, so Nothing is passed with a plain select of
   		' every column. The Boolean result is whatever LoadFromSql returns.
   		Dim parameters As ListDictionary = Nothing
   		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(Identificador_nfe As Integer) As Boolean

		' The key is bound through the same definition the commands use, so it is named
		' @Identificador_nfe. The declaration prefix and the key condition therefore refer to one
		' parameter name.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = ""
		

		parameters.Add(_NotasFiscaisEntXML.Parameters.Identificador_nfe, Identificador_nfe)
	
		' CriaDeclaracaoParametros turns the dictionary into text placed before the SELECT. The
		' prefix and the statement are sent together as one adCmdText command.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point where is still empty, so the text ends in "WHERE ". The key condition from
		' GetWherePrimaryKey is added only in the LoadFromSql call below. The assignment on the
		' next line must stay before that call, or the WHERE would have no condition.
		strSQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = Me.GetWherePrimaryKey()
					
		Return MyBase.LoadFromSql(strSQL & where, parameters, adCmdText)

	End Function

	Public Function ColumnNamesCOM() As NotasFiscaisEntXMLColumnNames
		' A Static local in an instance method belongs to each entity instance. Each entity
		' therefore builds one NotasFiscaisEntXMLColumnNames on its first call and returns that
		' same object on later calls.
		Static objColumnNames As NotasFiscaisEntXMLColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New NotasFiscaisEntXMLColumnNames()
		End If
		Return objColumnNames
	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so this class defines the name, type
	''' and size once but caches no parameter object. The names carry an "@" prefix.
	''' GetInsertCommand and AddJoinCondition strip it to get the bare column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>					
	Public Class Parameters 
			
		''' <summary>
		''' Size 0 is passed for fixed-width types (Int, TinyInt and DateTime). The VarChar
		''' parameters below carry their column lengths instead.
		''' </summary>
		Public Shared ReadOnly Property Identificador_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Identificador_nfe", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
					
		Public Shared ReadOnly Property ChaveNFe_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ChaveNFe_nfe", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
					
		Public Shared ReadOnly Property ArquivoXML_nfe As UAUADODB.Parameter
			Get
				' This Text parameter is given 2147483647, the largest Int32 value, as its size,
				' where the VarChar parameters give their column length.
				Return UAUADODBUtil.CriaADODBAParameter("@ArquivoXML_nfe", System.Data.SqlDbType.Text, 2147483647)
			End Get
		End Property
					
		Public Shared ReadOnly Property NumeroNFe_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumeroNFe_nfe", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
					
		Public Shared ReadOnly Property Tipo_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_nfe", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
					
		Public Shared ReadOnly Property Especie_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Especie_nfe", System.Data.SqlDbType.VarChar, 2)
			End Get
		End Property
					
		Public Shared ReadOnly Property Serie_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serie_nfe", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
					
		Public Shared ReadOnly Property DataEmissao_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEmissao_nfe", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
					
		Public Shared ReadOnly Property DataSaiEnt_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataSaiEnt_nfe", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
					
		Public Shared ReadOnly Property ValorTotNota_nfe As UAUADODB.Parameter
			Get
				' Unlike every other definition, this one takes an ADO DataTypeEnum value instead
				' of a SqlDbType, and passes two more numbers after the type. It therefore goes
				' through a different CriaADODBAParameter overload. The matching property reads
				' and writes the value as Double.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTotNota_nfe", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
					
		Public Shared ReadOnly Property CNPJEmitente_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CNPJEmitente_nfe", System.Data.SqlDbType.VarChar, 14)
			End Get
		End Property
					
		Public Shared ReadOnly Property CNPJDestinatario_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CNPJDestinatario_nfe", System.Data.SqlDbType.VarChar, 14)
			End Get
		End Property
					
		Public Shared ReadOnly Property CodigoServico_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoServico_nfe", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
					
		Public Shared ReadOnly Property OptanteSimplesNacional_nfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OptanteSimplesNacional_nfe", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
					
	End Class
	
	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot and the column
	''' name to GetField, and the base Get/Set helper works on the Field that call returns. Nothing
	''' in this class assigns the slots itself.
	''' </summary>
	Private fields As MyFields = New MyFields()				
	
	''' <summary>
	''' The typed accessors act on the row at the recordset's current cursor position, so moving the
	''' cursor changes what they return. A null column is not checked here. Use IsColumnNull or the
	''' s_ form below when a null has to be told apart from a value.
	''' </summary>
	Public Overridable Property Identificador_nfe As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Identificador_nfe, "Identificador_nfe"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Identificador_nfe, "Identificador_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property ChaveNFe_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ChaveNFe_nfe, "ChaveNFe_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ChaveNFe_nfe, "ChaveNFe_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property ArquivoXML_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ArquivoXML_nfe, "ArquivoXML_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ArquivoXML_nfe, "ArquivoXML_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property NumeroNFe_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumeroNFe_nfe, "NumeroNFe_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NumeroNFe_nfe, "NumeroNFe_nfe"), Value)
		End Set
	End Property
			
	''' <summary>
	''' Byte matches the TinyInt parameter definition, so the .NET side holds only values from 0 to
	''' 255.
	''' </summary>
	Public Overridable Property Tipo_nfe As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_nfe, "Tipo_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_nfe, "Tipo_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property Especie_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Especie_nfe, "Especie_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Especie_nfe, "Especie_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property Serie_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serie_nfe, "Serie_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Serie_nfe, "Serie_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property DataEmissao_nfe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmissao_nfe, "DataEmissao_nfe"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataEmissao_nfe, "DataEmissao_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property DataSaiEnt_nfe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSaiEnt_nfe, "DataSaiEnt_nfe"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataSaiEnt_nfe, "DataSaiEnt_nfe"), Value)
		End Set
	End Property
			
	''' <summary>
	''' Read and written as Double, in line with the adDouble type given to
	''' Parameters.ValorTotNota_nfe.
	''' </summary>
	Public Overridable Property ValorTotNota_nfe As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTotNota_nfe, "ValorTotNota_nfe"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTotNota_nfe, "ValorTotNota_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property CNPJEmitente_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CNPJEmitente_nfe, "CNPJEmitente_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CNPJEmitente_nfe, "CNPJEmitente_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property CNPJDestinatario_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CNPJDestinatario_nfe, "CNPJDestinatario_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CNPJDestinatario_nfe, "CNPJDestinatario_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property CodigoServico_nfe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoServico_nfe, "CodigoServico_nfe"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoServico_nfe, "CodigoServico_nfe"), Value)
		End Set
	End Property
			
	Public Overridable Property OptanteSimplesNacional_nfe As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.OptanteSimplesNacional_nfe, "OptanteSimplesNacional_nfe"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.OptanteSimplesNacional_nfe, "OptanteSimplesNacional_nfe"), Value)
		End Set
	End Property
			
	''' <summary>
	''' The string forms map null to String.Empty in both directions: a null column reads as
	''' String.Empty, and assigning String.Empty nulls the column. VB string equality treats Nothing
	''' as equal to an empty string, so assigning Nothing also nulls it. Other text is parsed by the
	''' base helper and stored through the typed property. For example, "42" sets Identificador_nfe
	''' to 42.
	''' </summary>
	Public Overridable Property s_Identificador_nfe As String
		Get
			If MyBase.IsColumnNull("Identificador_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Identificador_nfe, "Identificador_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("Identificador_nfe")
			Else
				' If SetIntegerAsString throws, the typed setter is never reached, so the column
				' keeps its earlier value.
				Me.Identificador_nfe = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
			
	''' <summary>
	''' For string columns a round trip cannot tell an empty string from null: writing "" stores
	''' null, and reading null gives "".
	''' </summary>
	Public Overridable Property s_ChaveNFe_nfe As String
		Get
			If MyBase.IsColumnNull("ChaveNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveNFe_nfe, "ChaveNFe_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("ChaveNFe_nfe")
			Else
				Me.ChaveNFe_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_ArquivoXML_nfe As String
		Get
			If MyBase.IsColumnNull("ArquivoXML_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ArquivoXML_nfe, "ArquivoXML_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("ArquivoXML_nfe")
			Else
				Me.ArquivoXML_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_NumeroNFe_nfe As String
		Get
			If MyBase.IsColumnNull("NumeroNFe_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumeroNFe_nfe, "NumeroNFe_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("NumeroNFe_nfe")
			Else
				Me.NumeroNFe_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	''' <summary>
	''' Text is turned into a Byte by SetByteAsString before it reaches the Tipo_nfe setter, so the
	''' column receives a Byte and not the raw text.
	''' </summary>
	Public Overridable Property s_Tipo_nfe As String
		Get
			If MyBase.IsColumnNull("Tipo_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_nfe, "Tipo_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("Tipo_nfe")
			Else
				Me.Tipo_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_Especie_nfe As String
		Get
			If MyBase.IsColumnNull("Especie_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Especie_nfe, "Especie_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("Especie_nfe")
			Else
				Me.Especie_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_Serie_nfe As String
		Get
			If MyBase.IsColumnNull("Serie_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serie_nfe, "Serie_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("Serie_nfe")
			Else
				Me.Serie_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	''' <summary>
	''' Dates go to and from text through the base helpers GetDateTimeAsString and
	''' SetDateTimeAsString, so the text format is the one those helpers use.
	''' </summary>
	Public Overridable Property s_DataEmissao_nfe As String
		Get
			If MyBase.IsColumnNull("DataEmissao_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEmissao_nfe, "DataEmissao_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("DataEmissao_nfe")
			Else
				Me.DataEmissao_nfe = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_DataSaiEnt_nfe As String
		Get
			If MyBase.IsColumnNull("DataSaiEnt_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSaiEnt_nfe, "DataSaiEnt_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("DataSaiEnt_nfe")
			Else
				Me.DataSaiEnt_nfe = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
			
	''' <summary>
	''' Same pattern for the Double column: text is parsed by SetDoubleAsString, and empty text or
	''' Nothing nulls ValorTotNota_nfe.
	''' </summary>
	Public Overridable Property s_ValorTotNota_nfe As String
		Get
			If MyBase.IsColumnNull("ValorTotNota_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTotNota_nfe, "ValorTotNota_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("ValorTotNota_nfe")
			Else
				Me.ValorTotNota_nfe = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_CNPJEmitente_nfe As String
		Get
			If MyBase.IsColumnNull("CNPJEmitente_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CNPJEmitente_nfe, "CNPJEmitente_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("CNPJEmitente_nfe")
			Else
				Me.CNPJEmitente_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_CNPJDestinatario_nfe As String
		Get
			If MyBase.IsColumnNull("CNPJDestinatario_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CNPJDestinatario_nfe, "CNPJDestinatario_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("CNPJDestinatario_nfe")
			Else
				Me.CNPJDestinatario_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_CodigoServico_nfe As String
		Get
			If MyBase.IsColumnNull("CodigoServico_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoServico_nfe, "CodigoServico_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("CodigoServico_nfe")
			Else
				Me.CodigoServico_nfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_OptanteSimplesNacional_nfe As String
		Get
			If MyBase.IsColumnNull("OptanteSimplesNacional_nfe") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.OptanteSimplesNacional_nfe, "OptanteSimplesNacional_nfe"))
			End If				
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.setColumnNull("OptanteSimplesNacional_nfe")
			Else
				Me.OptanteSimplesNacional_nfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
			
	
	''' <summary>
	''' Plain container with one auto-property per column, and private, so only this class's typed
	''' properties reach the slots. Each column appears in several places: a slot here, a typed
	''' property, an s_ property, a Parameters definition, a ColumnNames constant, a
	''' CreateParameters line, and properties on the where, aggregate and join helpers.
	''' </summary>
	Private Class MyFields
		Public Property Identificador_nfe As UAUADODB.Field
		Public Property ChaveNFe_nfe As UAUADODB.Field
		Public Property ArquivoXML_nfe As UAUADODB.Field
		Public Property NumeroNFe_nfe As UAUADODB.Field
		Public Property Tipo_nfe As UAUADODB.Field
		Public Property Especie_nfe As UAUADODB.Field
		Public Property Serie_nfe As UAUADODB.Field
		Public Property DataEmissao_nfe As UAUADODB.Field
		Public Property DataSaiEnt_nfe As UAUADODB.Field
		Public Property ValorTotNota_nfe As UAUADODB.Field
		Public Property CNPJEmitente_nfe As UAUADODB.Field
		Public Property CNPJDestinatario_nfe As UAUADODB.Field
		Public Property CodigoServico_nfe As UAUADODB.Field
		Public Property OptanteSimplesNacional_nfe As UAUADODB.Field
	End Class
	
	
#Region "Where Clause"

	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity. Its per-column
	''' caches therefore carry over from one query to the next until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

       ''' <summary>
       ''' Each per-column property hands out one cached WhereParameter, taken from TearOff on the
       ''' first read. Reading Where.Tipo_nfe twice therefore configures a single condition. To put
       ''' a second condition on the same column, read TearOff, because each of its reads registers
       ''' a new one.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Only the entity's Query and QuerySource are used, reached from the nested tear-off
        ''' through the _entity field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
					
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	    ''' <summary>
	    ''' The first read registers the condition on the entity's Query through TearOff. Later
	    ''' reads return the cached object without registering again. So configuring Where.Serie_nfe
	    ''' across two statements edits one registered condition, not two.
	    ''' </summary>
	    Public ReadOnly Property Identificador_nfe() As WhereParameter
		    Get
			    If _Identificador_nfe_W Is Nothing Then
				    _Identificador_nfe_W = TearOff.Identificador_nfe
			    End If
			    Return _Identificador_nfe_W
		    End Get
	    End Property

        Private _Identificador_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property ChaveNFe_nfe() As WhereParameter
		    Get
			    If _ChaveNFe_nfe_W Is Nothing Then
				    _ChaveNFe_nfe_W = TearOff.ChaveNFe_nfe
			    End If
			    Return _ChaveNFe_nfe_W
		    End Get
	    End Property

        Private _ChaveNFe_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property ArquivoXML_nfe() As WhereParameter
		    Get
			    If _ArquivoXML_nfe_W Is Nothing Then
				    _ArquivoXML_nfe_W = TearOff.ArquivoXML_nfe
			    End If
			    Return _ArquivoXML_nfe_W
		    End Get
	    End Property

        Private _ArquivoXML_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property NumeroNFe_nfe() As WhereParameter
		    Get
			    If _NumeroNFe_nfe_W Is Nothing Then
				    _NumeroNFe_nfe_W = TearOff.NumeroNFe_nfe
			    End If
			    Return _NumeroNFe_nfe_W
		    End Get
	    End Property

        Private _NumeroNFe_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property Tipo_nfe() As WhereParameter
		    Get
			    If _Tipo_nfe_W Is Nothing Then
				    _Tipo_nfe_W = TearOff.Tipo_nfe
			    End If
			    Return _Tipo_nfe_W
		    End Get
	    End Property

        Private _Tipo_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property Especie_nfe() As WhereParameter
		    Get
			    If _Especie_nfe_W Is Nothing Then
				    _Especie_nfe_W = TearOff.Especie_nfe
			    End If
			    Return _Especie_nfe_W
		    End Get
	    End Property

        Private _Especie_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property Serie_nfe() As WhereParameter
		    Get
			    If _Serie_nfe_W Is Nothing Then
				    _Serie_nfe_W = TearOff.Serie_nfe
			    End If
			    Return _Serie_nfe_W
		    End Get
	    End Property

        Private _Serie_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property DataEmissao_nfe() As WhereParameter
		    Get
			    If _DataEmissao_nfe_W Is Nothing Then
				    _DataEmissao_nfe_W = TearOff.DataEmissao_nfe
			    End If
			    Return _DataEmissao_nfe_W
		    End Get
	    End Property

        Private _DataEmissao_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property DataSaiEnt_nfe() As WhereParameter
		    Get
			    If _DataSaiEnt_nfe_W Is Nothing Then
				    _DataSaiEnt_nfe_W = TearOff.DataSaiEnt_nfe
			    End If
			    Return _DataSaiEnt_nfe_W
		    End Get
	    End Property

        Private _DataSaiEnt_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property ValorTotNota_nfe() As WhereParameter
		    Get
			    If _ValorTotNota_nfe_W Is Nothing Then
				    _ValorTotNota_nfe_W = TearOff.ValorTotNota_nfe
			    End If
			    Return _ValorTotNota_nfe_W
		    End Get
	    End Property

        Private _ValorTotNota_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property CNPJEmitente_nfe() As WhereParameter
		    Get
			    If _CNPJEmitente_nfe_W Is Nothing Then
				    _CNPJEmitente_nfe_W = TearOff.CNPJEmitente_nfe
			    End If
			    Return _CNPJEmitente_nfe_W
		    End Get
	    End Property

        Private _CNPJEmitente_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property CNPJDestinatario_nfe() As WhereParameter
		    Get
			    If _CNPJDestinatario_nfe_W Is Nothing Then
				    _CNPJDestinatario_nfe_W = TearOff.CNPJDestinatario_nfe
			    End If
			    Return _CNPJDestinatario_nfe_W
		    End Get
	    End Property

        Private _CNPJDestinatario_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property CodigoServico_nfe() As WhereParameter
		    Get
			    If _CodigoServico_nfe_W Is Nothing Then
				    _CodigoServico_nfe_W = TearOff.CodigoServico_nfe
			    End If
			    Return _CodigoServico_nfe_W
		    End Get
	    End Property

        Private _CodigoServico_nfe_W As WhereParameter = Nothing	

        Public ReadOnly Property OptanteSimplesNacional_nfe() As WhereParameter
		    Get
			    If _OptanteSimplesNacional_nfe_W Is Nothing Then
				    _OptanteSimplesNacional_nfe_W = TearOff.OptanteSimplesNacional_nfe
			    End If
			    Return _OptanteSimplesNacional_nfe_W
		    End Get
	    End Property

        Private _OptanteSimplesNacional_nfe_W As WhereParameter = Nothing	

	    ''' <summary>
	    ''' Clears every cached column condition, then flushes the where parameters held by Query;
	    ''' both steps are needed. Clearing only the caches would leave old conditions on Query.
	    ''' Flushing only Query would keep cached objects that are no longer registered, and they
	    ''' would never register again, because the cache check would find them non-null.
	    ''' </summary>
	    Public Sub WhereClauseReset()

		    Me._Identificador_nfe_W = Nothing
		    Me._ChaveNFe_nfe_W = Nothing
		    Me._ArquivoXML_nfe_W = Nothing
		    Me._NumeroNFe_nfe_W = Nothing
		    Me._Tipo_nfe_W = Nothing
		    Me._Especie_nfe_W = Nothing
		    Me._Serie_nfe_W = Nothing
		    Me._DataEmissao_nfe_W = Nothing
		    Me._DataSaiEnt_nfe_W = Nothing
		    Me._ValorTotNota_nfe_W = Nothing
		    Me._CNPJEmitente_nfe_W = Nothing
		    Me._CNPJDestinatario_nfe_W = Nothing
		    Me._CodigoServico_nfe_W = Nothing
		    Me._OptanteSimplesNacional_nfe_W = Nothing
               Me._entity.Query.FlushWhereParameters()

           End Sub
		
		''' <summary>
		''' The owning entity. The tear-off reaches Query and QuerySource through this field.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

           ''' <summary>
           ''' Each property builds its WhereParameter from three things: the ColumnNames constant,
           ''' a fresh definition from Parameters, and the Equal operand. It then adds the condition
           ''' to Query under the entity's QuerySource, so the condition is tied to this table in
           ''' the generated WHERE.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisibleAttribute(False)>
	    Public Class TearOffWhereParameter

		    Public Sub New(ByVal clause As WhereClause)
			    Me._clause = clause
		    End Sub
	
		    Public ReadOnly Property Identificador_nfe() As WhereParameter
			    Get
				    ' Every read creates a new condition with operand Equal and registers it
				    ' under QuerySource. A caller that wants one condition must keep the
				    ' returned object rather than read the property again.
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_nfe, Parameters.Identificador_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property ChaveNFe_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveNFe_nfe, Parameters.ChaveNFe_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property ArquivoXML_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoXML_nfe, Parameters.ArquivoXML_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property NumeroNFe_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroNFe_nfe, Parameters.NumeroNFe_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property Tipo_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_nfe, Parameters.Tipo_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property Especie_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.Especie_nfe, Parameters.Especie_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property Serie_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serie_nfe, Parameters.Serie_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property DataEmissao_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEmissao_nfe, Parameters.DataEmissao_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property DataSaiEnt_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataSaiEnt_nfe, Parameters.DataSaiEnt_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property ValorTotNota_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTotNota_nfe, Parameters.ValorTotNota_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property CNPJEmitente_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.CNPJEmitente_nfe, Parameters.CNPJEmitente_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property CNPJDestinatario_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.CNPJDestinatario_nfe, Parameters.CNPJDestinatario_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property CodigoServico_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoServico_nfe, Parameters.CodigoServico_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property OptanteSimplesNacional_nfe() As WhereParameter
			    Get
				    Dim where As WhereParameter = New WhereParameter(ColumnNames.OptanteSimplesNacional_nfe, Parameters.OptanteSimplesNacional_nfe, WhereParameter.Operand.Equal)
				    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
			    End Get
		    End Property


		    Private _clause As WhereClause
	    End Class
	End Class

#End Region	

#Region "Aggregate Clause"

	''' <summary>
	''' Created lazily and kept, the same way as Where. AggregateClauseReset plays the role of
	''' WhereClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

       ''' <summary>
       ''' Uses the same caching scheme as WhereClause. Each per-column property returns one cached
       ''' AggregateParameter, while every read of TearOff registers a new one on Query.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisibleAttribute(False)>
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

	    ''' <summary>
	    ''' The first read registers an aggregate for Identificador_nfe through TearOff. Later reads
	    ''' give back the same object until AggregateClauseReset clears the cache.
	    ''' </summary>
	    Public ReadOnly Property Identificador_nfe() As AggregateParameter
		    Get
			    If _Identificador_nfe_W Is Nothing Then
				    _Identificador_nfe_W = TearOff.Identificador_nfe
			    End If
			    Return _Identificador_nfe_W
		    End Get
	    End Property

        Private _Identificador_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property ChaveNFe_nfe() As AggregateParameter
		    Get
			    If _ChaveNFe_nfe_W Is Nothing Then
				    _ChaveNFe_nfe_W = TearOff.ChaveNFe_nfe
			    End If
			    Return _ChaveNFe_nfe_W
		    End Get
	    End Property

        Private _ChaveNFe_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property ArquivoXML_nfe() As AggregateParameter
		    Get
			    If _ArquivoXML_nfe_W Is Nothing Then
				    _ArquivoXML_nfe_W = TearOff.ArquivoXML_nfe
			    End If
			    Return _ArquivoXML_nfe_W
		    End Get
	    End Property

        Private _ArquivoXML_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property NumeroNFe_nfe() As AggregateParameter
		    Get
			    If _NumeroNFe_nfe_W Is Nothing Then
				    _NumeroNFe_nfe_W = TearOff.NumeroNFe_nfe
			    End If
			    Return _NumeroNFe_nfe_W
		    End Get
	    End Property

        Private _NumeroNFe_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property Tipo_nfe() As AggregateParameter
		    Get
			    If _Tipo_nfe_W Is Nothing Then
				    _Tipo_nfe_W = TearOff.Tipo_nfe
			    End If
			    Return _Tipo_nfe_W
		    End Get
	    End Property

        Private _Tipo_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property Especie_nfe() As AggregateParameter
		    Get
			    If _Especie_nfe_W Is Nothing Then
				    _Especie_nfe_W = TearOff.Especie_nfe
			    End If
			    Return _Especie_nfe_W
		    End Get
	    End Property

        Private _Especie_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property Serie_nfe() As AggregateParameter
		    Get
			    If _Serie_nfe_W Is Nothing Then
				    _Serie_nfe_W = TearOff.Serie_nfe
			    End If
			    Return _Serie_nfe_W
		    End Get
	    End Property

        Private _Serie_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property DataEmissao_nfe() As AggregateParameter
		    Get
			    If _DataEmissao_nfe_W Is Nothing Then
				    _DataEmissao_nfe_W = TearOff.DataEmissao_nfe
			    End If
			    Return _DataEmissao_nfe_W
		    End Get
	    End Property

        Private _DataEmissao_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property DataSaiEnt_nfe() As AggregateParameter
		    Get
			    If _DataSaiEnt_nfe_W Is Nothing Then
				    _DataSaiEnt_nfe_W = TearOff.DataSaiEnt_nfe
			    End If
			    Return _DataSaiEnt_nfe_W
		    End Get
	    End Property

        Private _DataSaiEnt_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property ValorTotNota_nfe() As AggregateParameter
		    Get
			    If _ValorTotNota_nfe_W Is Nothing Then
				    _ValorTotNota_nfe_W = TearOff.ValorTotNota_nfe
			    End If
			    Return _ValorTotNota_nfe_W
		    End Get
	    End Property

        Private _ValorTotNota_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property CNPJEmitente_nfe() As AggregateParameter
		    Get
			    If _CNPJEmitente_nfe_W Is Nothing Then
				    _CNPJEmitente_nfe_W = TearOff.CNPJEmitente_nfe
			    End If
			    Return _CNPJEmitente_nfe_W
		    End Get
	    End Property

        Private _CNPJEmitente_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property CNPJDestinatario_nfe() As AggregateParameter
		    Get
			    If _CNPJDestinatario_nfe_W Is Nothing Then
				    _CNPJDestinatario_nfe_W = TearOff.CNPJDestinatario_nfe
			    End If
			    Return _CNPJDestinatario_nfe_W
		    End Get
	    End Property

        Private _CNPJDestinatario_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property CodigoServico_nfe() As AggregateParameter
		    Get
			    If _CodigoServico_nfe_W Is Nothing Then
				    _CodigoServico_nfe_W = TearOff.CodigoServico_nfe
			    End If
			    Return _CodigoServico_nfe_W
		    End Get
	    End Property

        Private _CodigoServico_nfe_W As AggregateParameter = Nothing	

        Public ReadOnly Property OptanteSimplesNacional_nfe() As AggregateParameter
		    Get
			    If _OptanteSimplesNacional_nfe_W Is Nothing Then
				    _OptanteSimplesNacional_nfe_W = TearOff.OptanteSimplesNacional_nfe
			    End If
			    Return _OptanteSimplesNacional_nfe_W
		    End Get
	    End Property

        Private _OptanteSimplesNacional_nfe_W As AggregateParameter = Nothing	

	    ''' <summary>
	    ''' Uses the same two-part reset as WhereClauseReset, but flushes the aggregate list on
	    ''' Query. Skipping either half leaves the cache and Query out of step.
	    ''' </summary>
	    Public Sub AggregateClauseReset()

		    Me._Identificador_nfe_W = Nothing
		    Me._ChaveNFe_nfe_W = Nothing
		    Me._ArquivoXML_nfe_W = Nothing
		    Me._NumeroNFe_nfe_W = Nothing
		    Me._Tipo_nfe_W = Nothing
		    Me._Especie_nfe_W = Nothing
		    Me._Serie_nfe_W = Nothing
		    Me._DataEmissao_nfe_W = Nothing
		    Me._DataSaiEnt_nfe_W = Nothing
		    Me._ValorTotNota_nfe_W = Nothing
		    Me._CNPJEmitente_nfe_W = Nothing
		    Me._CNPJDestinatario_nfe_W = Nothing
		    Me._CodigoServico_nfe_W = Nothing
		    Me._OptanteSimplesNacional_nfe_W = Nothing
               Me._entity.Query.FlushAggregateParameters()

           End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

           ''' <summary>
           ''' Unlike the where tear-off, this one passes no operand and no table name. Each
           ''' parameter is built from the column constant and its definition, then added with
           ''' AddAggregateParameter alone.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisibleAttribute(False)>
	    Public Class TearOffAggregateParameter

		    Public Sub New(ByVal clause As AggregateClause)
			    Me._clause = clause
		    End Sub
	
		    Public ReadOnly Property Identificador_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_nfe, Parameters.Identificador_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property ChaveNFe_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveNFe_nfe, Parameters.ChaveNFe_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property ArquivoXML_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoXML_nfe, Parameters.ArquivoXML_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property NumeroNFe_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroNFe_nfe, Parameters.NumeroNFe_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property Tipo_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_nfe, Parameters.Tipo_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property Especie_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Especie_nfe, Parameters.Especie_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property Serie_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serie_nfe, Parameters.Serie_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property DataEmissao_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEmissao_nfe, Parameters.DataEmissao_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property DataSaiEnt_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataSaiEnt_nfe, Parameters.DataSaiEnt_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property ValorTotNota_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTotNota_nfe, Parameters.ValorTotNota_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property CNPJEmitente_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CNPJEmitente_nfe, Parameters.CNPJEmitente_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property CNPJDestinatario_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CNPJDestinatario_nfe, Parameters.CNPJDestinatario_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property CodigoServico_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoServico_nfe, Parameters.CodigoServico_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property OptanteSimplesNacional_nfe() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OptanteSimplesNacional_nfe, Parameters.OptanteSimplesNacional_nfe)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property


		    Private _clause As AggregateClause
	    End Class
	End Class	

#End Region	

#Region "Join"

       ''' <summary>
       ''' Wraps one JoinParameter from the Joins collection. The per-column properties return
       ''' cached JoinConditions from TearOff. AddJoinCondition lets a condition refer to a column
       ''' of another joined alias. Result columns of the joined table are added or cleared directly
       ''' on the JoinParameter.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
	        Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on the first read, around the same JoinParameter this clause wraps, and then
        ''' reused.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
	        Get
		        If _tearOff Is Nothing Then
			        _tearOff = New TearOffJoinParameter(Me._joinparameter)
		        End If
		        Return _tearOff
	        End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
	        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub 
        Public Sub ClearResultColumn()
	        Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub 

        ''' <summary>
        ''' Clears the condition dictionary and the cached properties together. A cached condition
        ''' kept after the dictionary is cleared would no longer be part of the join, and the
        ''' property would keep returning it. Being Protected, it can only be called from a derived
        ''' class.
        ''' </summary>
        Protected Sub ClearJoinConditions()
	        Me._joinparameter.JoinConditions.Clear()
	        Me._Identificador_nfe_J = Nothing
	        Me._ChaveNFe_nfe_J = Nothing
	        Me._ArquivoXML_nfe_J = Nothing
	        Me._NumeroNFe_nfe_J = Nothing
	        Me._Tipo_nfe_J = Nothing
	        Me._Especie_nfe_J = Nothing
	        Me._Serie_nfe_J = Nothing
	        Me._DataEmissao_nfe_J = Nothing
	        Me._DataSaiEnt_nfe_J = Nothing
	        Me._ValorTotNota_nfe_J = Nothing
	        Me._CNPJEmitente_nfe_J = Nothing
	        Me._CNPJDestinatario_nfe_J = Nothing
	        Me._CodigoServico_nfe_J = Nothing
	        Me._OptanteSimplesNacional_nfe_J = Nothing
        End Sub 

        ''' <summary>
        ''' Builds the key FromField from the parameter name without its "@". With FromJoinClause as
        ''' Nothing and Parameters.Serie_nfe, the key is Serie_nfe. With a clause whose JoinedAlias
        ''' is X, the key is [X].[Serie_nfe]. If a condition already exists under that key it is
        ''' returned unchanged, so an Operand passed on a repeat call is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _NotasFiscaisEntXML.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 
	        Dim Cond As JoinCondition
	        Dim FromField As String

	        ' The bare-name key is the same string the tear-off looks up for that column. So once
	        ' a condition is stored under it, this method and the matching column property both
	        ' return that condition, whichever path created it.
	        If FromJoinClause Is Nothing Then
		        FromField = ColumnParameter.Name.Replace("@", "")
	        Else
		        FromField = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" _
			         & ColumnParameter.Name.Replace("@", "") & "]"
	        End If 
	        
	        If Me._joinparameter.JoinConditions.ContainsKey(FromField) Then
		        Cond = Me._joinparameter.JoinConditions(FromField)
		        
	        Else
		        ' Unlike the tear-off, this constructor call passes Nothing as its last argument
		        ' instead of the table name NotasFiscaisEntXML.
		        Cond = New Talledex.UAU.DAL.JoinCondition(FromField, ColumnParameter, "", Operand, False, Nothing, Nothing)
		        Me._joinparameter.AddJoinCondition(Cond)
	        End If
	        Return Cond
        End Function 

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy creates a new JoinClause on every indexer
        ''' read, so this cache helps only while one reference is kept. The tear-off's dictionary
        ''' lookup is what returns the same condition across reads.
        ''' </summary>
        Public ReadOnly Property Identificador_nfe() As JoinCondition
               Get
	            If _Identificador_nfe_J Is Nothing Then
		            _Identificador_nfe_J = TearOff.Identificador_nfe 
	            End If
	            Return _Identificador_nfe_J
            End Get
           End Property

           Private _Identificador_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property ChaveNFe_nfe() As JoinCondition
               Get
	            If _ChaveNFe_nfe_J Is Nothing Then
		            _ChaveNFe_nfe_J = TearOff.ChaveNFe_nfe 
	            End If
	            Return _ChaveNFe_nfe_J
            End Get
           End Property

           Private _ChaveNFe_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property ArquivoXML_nfe() As JoinCondition
               Get
	            If _ArquivoXML_nfe_J Is Nothing Then
		            _ArquivoXML_nfe_J = TearOff.ArquivoXML_nfe 
	            End If
	            Return _ArquivoXML_nfe_J
            End Get
           End Property

           Private _ArquivoXML_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property NumeroNFe_nfe() As JoinCondition
               Get
	            If _NumeroNFe_nfe_J Is Nothing Then
		            _NumeroNFe_nfe_J = TearOff.NumeroNFe_nfe 
	            End If
	            Return _NumeroNFe_nfe_J
            End Get
           End Property

           Private _NumeroNFe_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property Tipo_nfe() As JoinCondition
               Get
	            If _Tipo_nfe_J Is Nothing Then
		            _Tipo_nfe_J = TearOff.Tipo_nfe 
	            End If
	            Return _Tipo_nfe_J
            End Get
           End Property

           Private _Tipo_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property Especie_nfe() As JoinCondition
               Get
	            If _Especie_nfe_J Is Nothing Then
		            _Especie_nfe_J = TearOff.Especie_nfe 
	            End If
	            Return _Especie_nfe_J
            End Get
           End Property

           Private _Especie_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property Serie_nfe() As JoinCondition
               Get
	            If _Serie_nfe_J Is Nothing Then
		            _Serie_nfe_J = TearOff.Serie_nfe 
	            End If
	            Return _Serie_nfe_J
            End Get
           End Property

           Private _Serie_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property DataEmissao_nfe() As JoinCondition
               Get
	            If _DataEmissao_nfe_J Is Nothing Then
		            _DataEmissao_nfe_J = TearOff.DataEmissao_nfe 
	            End If
	            Return _DataEmissao_nfe_J
            End Get
           End Property

           Private _DataEmissao_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property DataSaiEnt_nfe() As JoinCondition
               Get
	            If _DataSaiEnt_nfe_J Is Nothing Then
		            _DataSaiEnt_nfe_J = TearOff.DataSaiEnt_nfe 
	            End If
	            Return _DataSaiEnt_nfe_J
            End Get
           End Property

           Private _DataSaiEnt_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property ValorTotNota_nfe() As JoinCondition
               Get
	            If _ValorTotNota_nfe_J Is Nothing Then
		            _ValorTotNota_nfe_J = TearOff.ValorTotNota_nfe 
	            End If
	            Return _ValorTotNota_nfe_J
            End Get
           End Property

           Private _ValorTotNota_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property CNPJEmitente_nfe() As JoinCondition
               Get
	            If _CNPJEmitente_nfe_J Is Nothing Then
		            _CNPJEmitente_nfe_J = TearOff.CNPJEmitente_nfe 
	            End If
	            Return _CNPJEmitente_nfe_J
            End Get
           End Property

           Private _CNPJEmitente_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property CNPJDestinatario_nfe() As JoinCondition
               Get
	            If _CNPJDestinatario_nfe_J Is Nothing Then
		            _CNPJDestinatario_nfe_J = TearOff.CNPJDestinatario_nfe 
	            End If
	            Return _CNPJDestinatario_nfe_J
            End Get
           End Property

           Private _CNPJDestinatario_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property CodigoServico_nfe() As JoinCondition
               Get
	            If _CodigoServico_nfe_J Is Nothing Then
		            _CodigoServico_nfe_J = TearOff.CodigoServico_nfe 
	            End If
	            Return _CodigoServico_nfe_J
            End Get
           End Property

           Private _CodigoServico_nfe_J As JoinCondition = Nothing 
	
           Public ReadOnly Property OptanteSimplesNacional_nfe() As JoinCondition
               Get
	            If _OptanteSimplesNacional_nfe_J Is Nothing Then
		            _OptanteSimplesNacional_nfe_J = TearOff.OptanteSimplesNacional_nfe 
	            End If
	            Return _OptanteSimplesNacional_nfe_J
            End Get
           End Property

           Private _OptanteSimplesNacional_nfe_J As JoinCondition = Nothing 
	
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

           ''' <summary>
           ''' Keyed by the plain column name. Each property returns the condition already stored in
           ''' JoinConditions under that name, or creates one with the Equal operand and the table
           ''' name NotasFiscaisEntXML and adds it. Unlike the where and aggregate tear-offs,
           ''' repeated reads therefore never add a second condition for the same column.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisibleAttribute(False)> 
        Public Class TearOffJoinParameter

	        Public Sub New(ByVal clause As JoinParameter)
		        Me._clause = clause
	        End Sub

	        Public ReadOnly Property Identificador_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "Identificador_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.Identificador_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property ChaveNFe_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "ChaveNFe_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.ChaveNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property ArquivoXML_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "ArquivoXML_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.ArquivoXML_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumeroNFe_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "NumeroNFe_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.NumeroNFe_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property Tipo_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "Tipo_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.Tipo_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property Especie_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "Especie_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.Especie_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property Serie_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "Serie_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.Serie_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property DataEmissao_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "DataEmissao_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.DataEmissao_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property DataSaiEnt_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "DataSaiEnt_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.DataSaiEnt_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property ValorTotNota_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "ValorTotNota_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.ValorTotNota_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property CNPJEmitente_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "CNPJEmitente_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.CNPJEmitente_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property CNPJDestinatario_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "CNPJDestinatario_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.CNPJDestinatario_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property CodigoServico_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "CodigoServico_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.CodigoServico_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property OptanteSimplesNacional_nfe() As JoinCondition
		        Get
			        Dim fieldName As String = "OptanteSimplesNacional_nfe" 
			        If Me._clause.JoinConditions.ContainsKey(fieldName) Then
				        Return Me._clause.JoinConditions(fieldName)
			        End If

			        Dim where As JoinCondition = New JoinCondition(fieldName, Parameters.OptanteSimplesNacional_nfe, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntXML")
			        Me._clause.AddJoinCondition(where)
			        Return where
		        End Get
	        End Property

	        Private _clause As JoinParameter
       	End Class
 	End Class

       ''' <summary>
       ''' The indexer returns Nothing for an alias that is not in the list, and reading a column
       ''' property on Nothing raises a null reference. For a known alias it wraps the stored
       ''' JoinParameter in a new JoinClause on every read.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinsProxy 
        Inherits ListJoinsParameter

           Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
               Get
		        If MyBase.Contains(JoinedAlias) Then
			        Return New JoinClause(MyBase.Item(JoinedAlias))
		        Else
		        	Return Nothing 
		        End If
	        End Get
        End Property

       End Class
 
 	Private _joins As JoinsProxy = Nothing
 
    Public ReadOnly Property Joins() As JoinsProxy
	    Get
		    ' The proxy is passed to Query.SetJoins only when it is first created. Later reads
		    ' return the cached proxy without calling SetJoins again, so Query is never told about
		    ' a different _joins object.
		    If _joins Is Nothing Then
			    _joins = New JoinsProxy()
			    MyBase.Query.SetJoins(_joins)
		    End If
		    Return _joins
	    End Get
    End Property
 
#End Region 	

	''' <summary>
	''' Builds a positional INSERT whose "?" markers bind in the order of cmd.Parameters. With the
	''' 13 data columns appended first, the text becomes INSERT INTO [NotasFiscaisEntXML]
	''' ([ChaveNFe_nfe],...,[OptanteSimplesNacional_nfe]) VALUES (13 markers) SELECT ? =
	''' SCOPE_IDENTITY(). The last marker binds to Identificador_nfe, which is appended last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim fields As New StringBuilder
		Dim values As New StringBuilder
		Dim p As Parameter

		cmd.CommandType = adCmdText
		' Must run before the loop below, which reads the appended parameters to build the column
		' and marker lists.
		CreateParameters(cmd)
		' SQL command
		
		For Each p In cmd.Parameters
			' The identity column is left out of both lists because the database assigns its
			' value. The test compares names, so it relies on the name
			' Parameters.Identificador_nfe returns.
			If p.Name <> Parameters.Identificador_nfe.Name Then
                   fields.Append("[")
                   fields.Append(p.Name.Replace("@", ""))
                   fields.Append("],")
                   values.Append("?,")
               End If
		Next
		
		Dim p2 As Parameter = New ParameterClass()
	    ' The lookup by name finds the identity parameter that CreateParameters appended.
	    p2 = cmd.Parameters(Parameters.Identificador_nfe.Name)
		' Set as an output parameter so that ADO reads back the value SCOPE_IDENTITY() selects
		' into the final marker.
		p2.Direction = ParameterDirectionEnum.adParamOutput	
		' ToString(0, Length - 1) drops the trailing comma each append leaves, turning "[A],[B],"
		' into "[A],[B]" and "?,?," into "?,?". CreateParameters always supplies 13 non-identity
		' columns, so neither builder is empty here. The final marker comes in as argument {3} and
		' receives SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
	 " SELECT {3} = SCOPE_IDENTITY() " & _
	" ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1), "?")

		Return cmd

	End Function

	''' <summary>
	''' Uses the same 14 parameters in the same order as the insert, with the key last. The
	''' statement text comes from GetSQLUpdate, which is given that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
			Dim cmd As Command = New CommandClass()

			cmd.CommandType = adCmdText
			CreateParameters(cmd)
			' SQL command
			cmd.CommandText = GetSQLUpdate(cmd.Parameters)

			Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. Its declaration text comes first, followed by the DELETE
	''' in the same command text, with the condition taken from GetWherePrimaryKey as in
	''' LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim where As New StringBuilder
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = adCmdText
		cmd.Parameters.Append(Parameters.Identificador_nfe)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' SQL command
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends the 13 data columns in a fixed order and Identificador_nfe last. Insert and update
	''' both start from this list, so a new column belongs before the key line.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		cmd.Parameters.Append(Parameters.ChaveNFe_nfe)
		cmd.Parameters.Append(Parameters.ArquivoXML_nfe)
		cmd.Parameters.Append(Parameters.NumeroNFe_nfe)
		cmd.Parameters.Append(Parameters.Tipo_nfe)
		cmd.Parameters.Append(Parameters.Especie_nfe)
		cmd.Parameters.Append(Parameters.Serie_nfe)
		cmd.Parameters.Append(Parameters.DataEmissao_nfe)
		cmd.Parameters.Append(Parameters.DataSaiEnt_nfe)
		cmd.Parameters.Append(Parameters.ValorTotNota_nfe)
		cmd.Parameters.Append(Parameters.CNPJEmitente_nfe)
		cmd.Parameters.Append(Parameters.CNPJDestinatario_nfe)
		cmd.Parameters.Append(Parameters.CodigoServico_nfe)
		cmd.Parameters.Append(Parameters.OptanteSimplesNacional_nfe)
	
		' The key must stay last. The INSERT text ends with the marker that receives
		' SCOPE_IDENTITY(), and the markers bind in append order. Moving this line would shift
		' every value into the wrong column.
		cmd.Parameters.Append(Parameters.Identificador_nfe)
		
	End Sub

	''' <summary>
	''' Both methods name the same single column. The identity field is the column the insert leaves
	''' out, and it matches Parameters.Identificador_nfe without its "@".
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Identificador_nfe"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Identificador_nfe"
	End Function

       ''' <summary>
       ''' Constants equal to the column names. The where and aggregate tear-offs use them, but the
       ''' join tear-off repeats the same strings as literals, so a rename has to be made in both
       ''' places.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisibleAttribute(False)>							
       Public Class ColumnNames 
	
		Public Const Identificador_nfe As String = "Identificador_nfe"
		Public Const ChaveNFe_nfe As String = "ChaveNFe_nfe"
		Public Const ArquivoXML_nfe As String = "ArquivoXML_nfe"
		Public Const NumeroNFe_nfe As String = "NumeroNFe_nfe"
		Public Const Tipo_nfe As String = "Tipo_nfe"
		Public Const Especie_nfe As String = "Especie_nfe"
		Public Const Serie_nfe As String = "Serie_nfe"
		Public Const DataEmissao_nfe As String = "DataEmissao_nfe"
		Public Const DataSaiEnt_nfe As String = "DataSaiEnt_nfe"
		Public Const ValorTotNota_nfe As String = "ValorTotNota_nfe"
		Public Const CNPJEmitente_nfe As String = "CNPJEmitente_nfe"
		Public Const CNPJDestinatario_nfe As String = "CNPJDestinatario_nfe"
		Public Const CodigoServico_nfe As String = "CodigoServico_nfe"
		Public Const OptanteSimplesNacional_nfe As String = "OptanteSimplesNacional_nfe"
		
	End Class

''' <summary>
''' ComClass exposes these read-only instance properties to COM callers, which cannot use the
''' ComVisible(False) ColumnNames class. Each property returns the matching constant. ColumnNamesCOM
''' hands out one instance per entity.
''' </summary>
<ComClass()>
Public Class NotasFiscaisEntXMLColumnNames

	Public ReadOnly Property Identificador_nfe As String
		Get
			Return ColumnNames.Identificador_nfe
		End Get
	End Property
		
	Public ReadOnly Property ChaveNFe_nfe As String
		Get
			Return ColumnNames.ChaveNFe_nfe
		End Get
	End Property
		
	Public ReadOnly Property ArquivoXML_nfe As String
		Get
			Return ColumnNames.ArquivoXML_nfe
		End Get
	End Property
		
	Public ReadOnly Property NumeroNFe_nfe As String
		Get
			Return ColumnNames.NumeroNFe_nfe
		End Get
	End Property
		
	Public ReadOnly Property Tipo_nfe As String
		Get
			Return ColumnNames.Tipo_nfe
		End Get
	End Property
		
	Public ReadOnly Property Especie_nfe As String
		Get
			Return ColumnNames.Especie_nfe
		End Get
	End Property
		
	Public ReadOnly Property Serie_nfe As String
		Get
			Return ColumnNames.Serie_nfe
		End Get
	End Property
		
	Public ReadOnly Property DataEmissao_nfe As String
		Get
			Return ColumnNames.DataEmissao_nfe
		End Get
	End Property
		
	Public ReadOnly Property DataSaiEnt_nfe As String
		Get
			Return ColumnNames.DataSaiEnt_nfe
		End Get
	End Property
		
	Public ReadOnly Property ValorTotNota_nfe As String
		Get
			Return ColumnNames.ValorTotNota_nfe
		End Get
	End Property
		
	Public ReadOnly Property CNPJEmitente_nfe As String
		Get
			Return ColumnNames.CNPJEmitente_nfe
		End Get
	End Property
		
	Public ReadOnly Property CNPJDestinatario_nfe As String
		Get
			Return ColumnNames.CNPJDestinatario_nfe
		End Get
	End Property
		
	Public ReadOnly Property CodigoServico_nfe As String
		Get
			Return ColumnNames.CodigoServico_nfe
		End Get
	End Property
		
	Public ReadOnly Property OptanteSimplesNacional_nfe As String
		Get
			Return ColumnNames.OptanteSimplesNacional_nfe
		End Get
	End Property
		
End Class
	
	
	''' <summary>
	''' The one validation step used by AddNew, Insert and Alter. It only delegates to
	''' ValidaDadosNotNull. Rethrowing with a bare Throw keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objNotasFiscaisEntXMLInfo As NotasFiscaisEntXMLInfo)
		Try
			
			ValidaDadosNotNull( objNotasFiscaisEntXMLInfo)
			
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub
	
	Private Sub ValidaDELETE(Identificador_nfe As Integer)
		
	End Sub
	
	''' <summary>
	''' Collects every missing field before failing, so one exception lists all of them. For
	''' example, with ChaveNFe_nfe and Serie_nfe Nothing, ex becomes "ChaveNFe_nfe,Serie_nfe,",
	''' trailing comma included. Strings are tested only with Is Nothing, so an empty string passes.
	''' Tipo_nfe, ValorTotNota_nfe, CodigoServico_nfe and OptanteSimplesNacional_nfe are not
	''' checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objNotasFiscaisEntXMLInfo As NotasFiscaisEntXMLInfo)
	Dim ex As String = ""
	
		Try
			
			If objNotasFiscaisEntXMLInfo.ChaveNFe_nfe Is Nothing Then
				ex &= "ChaveNFe_nfe,"
			End If
			If objNotasFiscaisEntXMLInfo.ArquivoXML_nfe Is Nothing Then
				ex &= "ArquivoXML_nfe,"
			End If
			If objNotasFiscaisEntXMLInfo.NumeroNFe_nfe Is Nothing Then
				ex &= "NumeroNFe_nfe,"
			End If
			If objNotasFiscaisEntXMLInfo.Especie_nfe Is Nothing Then
				ex &= "Especie_nfe,"
			End If
			If objNotasFiscaisEntXMLInfo.Serie_nfe Is Nothing Then
				ex &= "Serie_nfe,"
			End If
			' DateTime is a value type and can never be Nothing. The two date fields are therefore
			' compared with the literal instead of being tested with Is Nothing.
			If objNotasFiscaisEntXMLInfo.DataEmissao_nfe = "#12:00:00 AM#" Then
				ex &= "DataEmissao_nfe,"
			End If
			If objNotasFiscaisEntXMLInfo.DataSaiEnt_nfe = "#12:00:00 AM#" Then
				ex &= "DataSaiEnt_nfe,"
			End If
			If objNotasFiscaisEntXMLInfo.CNPJEmitente_nfe Is Nothing Then
				ex &= "CNPJEmitente_nfe,"
			End If
			If objNotasFiscaisEntXMLInfo.CNPJDestinatario_nfe Is Nothing Then
				ex &= "CNPJDestinatario_nfe,"
			End If
			' Thrown only after all checks have run, and only if at least one name was added. The
			' list of names goes in as the second constructor argument.
			If ex <> "" Then
				Throw New ExceptionValoresInvalidos("", ex)
			End If
		Catch exc As Exception
			Throw
		End Try
      
	End Sub
	
	''' <summary>
	''' Validates first, so no row is added or changed when a required value is missing. If rows are
	''' loaded, FindByPrimaryKey searches for the info object's key. On a match the cursor stays on
	''' that row, and the assignments below overwrite it. At EOF a new row is added. With no rows
	''' loaded, a new row is added without searching.
	''' </summary>
	Public Overloads Sub AddNew(objNotasFiscaisEntXMLInfo As NotasFiscaisEntXMLInfo)
		Try
			ValidaDados(objNotasFiscaisEntXMLInfo)
			If Me.RowCount <> 0 Then
    			MyBase.FindByPrimaryKey(objNotasFiscaisEntXMLInfo) 
               	If Me.DefaultView.EOF Then
                   	MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()		
			End If
		
			' Identificador_nfe is not copied. A new row gets its key from the identity insert,
			' and an existing row keeps the key it already has.
			Me.ChaveNFe_nfe = objNotasFiscaisEntXMLInfo.ChaveNFe_nfe
			Me.ArquivoXML_nfe = objNotasFiscaisEntXMLInfo.ArquivoXML_nfe
			Me.NumeroNFe_nfe = objNotasFiscaisEntXMLInfo.NumeroNFe_nfe
			Me.Tipo_nfe = objNotasFiscaisEntXMLInfo.Tipo_nfe
			Me.Especie_nfe = objNotasFiscaisEntXMLInfo.Especie_nfe
			Me.Serie_nfe = objNotasFiscaisEntXMLInfo.Serie_nfe
			Me.DataEmissao_nfe = objNotasFiscaisEntXMLInfo.DataEmissao_nfe
			Me.DataSaiEnt_nfe = objNotasFiscaisEntXMLInfo.DataSaiEnt_nfe
			Me.ValorTotNota_nfe = objNotasFiscaisEntXMLInfo.ValorTotNota_nfe
			Me.CNPJEmitente_nfe = objNotasFiscaisEntXMLInfo.CNPJEmitente_nfe
			Me.CNPJDestinatario_nfe = objNotasFiscaisEntXMLInfo.CNPJDestinatario_nfe
  			' CodigoServico_nfe is the only column whose null state is carried over: a null on the
  			' info object nulls the row's column instead of copying a value. Every other column is
  			' copied as a plain value.
  			If objNotasFiscaisEntXMLInfo.IsColumnNull( objNotasFiscaisEntXMLInfo.ColumnNames().CodigoServico_nfe) Then
				Me.setColumnNull( objNotasFiscaisEntXMLInfo.ColumnNames().CodigoServico_nfe)  
               Else
                   Me.CodigoServico_nfe = objNotasFiscaisEntXMLInfo.CodigoServico_nfe
               End If
			Me.OptanteSimplesNacional_nfe = objNotasFiscaisEntXMLInfo.OptanteSimplesNacional_nfe
	
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub
	
	''' <summary>
	''' Validates, passes the info object to the base insert, then returns the Identificador_nfe the
	''' info object holds once MyBase.Insert returns. A validation failure throws before anything is
	''' inserted.
	''' </summary>
	Public Function Insert(objNotasFiscaisEntXMLInfo As NotasFiscaisEntXMLInfo) As Integer
		Try
			ValidaDados(objNotasFiscaisEntXMLInfo)
			MyBase.Insert(objNotasFiscaisEntXMLInfo)
			
			Return objNotasFiscaisEntXMLInfo.Identificador_nfe 
		Catch ex As Exception
			Throw 
		End Try
		
   	End Function

   	''' <summary>
   	''' Runs the same validation as Insert before the base update. A failure throws before
   	''' MyBase.Alter runs.
   	''' </summary>
   	Public Sub Alter(objNotasFiscaisEntXMLInfo As NotasFiscaisEntXMLInfo)
		Try
			ValidaDados(objNotasFiscaisEntXMLInfo)
			
			MyBase.Alter(objNotasFiscaisEntXMLInfo)
			
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds an info object that carries only the key and passes it to the other overload, so both
	''' delete paths share the in-memory clean-up there.
	''' </summary>
	Public Sub Delete(Identificador_nfe As Integer)
		Try
			ValidaDELETE(Identificador_nfe)
			Dim objNotasFiscaisEntXMLInfo As New NotasFiscaisEntXMLInfo()
			
			objNotasFiscaisEntXMLInfo.Identificador_nfe = Identificador_nfe
			
    		Delete(objNotasFiscaisEntXMLInfo)
    	Catch ex As Exception
			Throw 
		End Try
	End Sub

	Public Sub Delete(objNotasFiscaisEntXMLInfo As NotasFiscaisEntXMLInfo)
	
	Dim objNotasFiscaisEntXML As New NotasFiscaisEntXML()
		Try
			ValidaDELETE(objNotasFiscaisEntXMLInfo.Identificador_nfe)  	
			
			' The base class deletes through the info object first. The block below then removes
			' the same key from the rows already loaded in this entity, if there are any.
			MyBase.Delete(objNotasFiscaisEntXMLInfo)
		
		If MyBase.RowCount <> 0 Then
			' FindByPrimaryKey moves the cursor, so the current position and filter are saved here
			' and restored afterwards. Without this, a caller looping over the recordset would
			' find the cursor on another row.
			MyBase.ArmazenarPosicaoEFiltro()
			' The search uses a fresh info object holding only the key, so FindByPrimaryKey sees
			' nothing but Identificador_nfe.
			Dim objNotasFiscaisEntXMLInfo2 As New NotasFiscaisEntXMLInfo
			objNotasFiscaisEntXMLInfo2.Identificador_nfe = objNotasFiscaisEntXMLInfo.Identificador_nfe
			MyBase.FindByPrimaryKey(objNotasFiscaisEntXMLInfo2)
			If Not Me.DefaultView.EOF Then
				' Deletes only the current row from the view, then accepts that change with
				' adAffectCurrent, which covers the current record alone. Pending changes on other
				' rows are left as they were.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			MyBase.RestaurarPosicaoFiltro()
		End If
		
		Catch ex As Exception			
			Throw 
		End Try
	End Sub
	
	Public Function GetInfoData() As NotasFiscaisEntXMLInfo
		Dim objNotasFiscaisEntXMLInfo As NotasFiscaisEntXMLInfo
		objNotasFiscaisEntXMLInfo = New NotasFiscaisEntXMLInfo()
		' This condition fails when the view is at BOF or EOF, which ADO reports when there
		' is no current row. In that case the object is returned with default values.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then 		
			
			' Unlike AddNew, this copies the key, so the returned object identifies the row it
			' came from.
			objNotasFiscaisEntXMLInfo.Identificador_nfe = Me.Identificador_nfe
			objNotasFiscaisEntXMLInfo.ChaveNFe_nfe = Me.ChaveNFe_nfe
			objNotasFiscaisEntXMLInfo.ArquivoXML_nfe = Me.ArquivoXML_nfe
			objNotasFiscaisEntXMLInfo.NumeroNFe_nfe = Me.NumeroNFe_nfe
			objNotasFiscaisEntXMLInfo.Tipo_nfe = Me.Tipo_nfe
			objNotasFiscaisEntXMLInfo.Especie_nfe = Me.Especie_nfe
			objNotasFiscaisEntXMLInfo.Serie_nfe = Me.Serie_nfe
			objNotasFiscaisEntXMLInfo.DataEmissao_nfe = Me.DataEmissao_nfe
			objNotasFiscaisEntXMLInfo.DataSaiEnt_nfe = Me.DataSaiEnt_nfe
			objNotasFiscaisEntXMLInfo.ValorTotNota_nfe = Me.ValorTotNota_nfe
			objNotasFiscaisEntXMLInfo.CNPJEmitente_nfe = Me.CNPJEmitente_nfe
			objNotasFiscaisEntXMLInfo.CNPJDestinatario_nfe = Me.CNPJDestinatario_nfe
  			' When CodigoServico_nfe is null, the info object's property is left untouched. This
  			' mirrors AddNew, which checks only this column with IsColumnNull.
  			If Not Me.IsColumnNull("CodigoServico_nfe") Then
			    objNotasFiscaisEntXMLInfo.CodigoServico_nfe = Me.CodigoServico_nfe
               End If
			objNotasFiscaisEntXMLInfo.OptanteSimplesNacional_nfe = Me.OptanteSimplesNacional_nfe

		End If
    		
		Return objNotasFiscaisEntXMLInfo
		
	End Function
   	
   	''' <summary>
   	''' Moves the cursor to the zero-based row Index. With 5 rows, Index 2 rewinds and moves
   	''' next twice, stopping on the third row. An Index of 0 or less stops on the first row. An
   	''' Index of 5 or more moves next 4 times and leaves the cursor on the last row.
   	''' </summary>
   	Sub Item(Index As Integer)
           Dim i As Integer
	    If Index >= Me.RowCount() Then
               Me.Rewind()
               ' The loop runs RowCount - 1 times. With no rows, any Index of 0 or more satisfies
               ' Index >= RowCount, and the loop from 0 to -2 runs zero times, so only Rewind is
               ' called.
               For i = 0 To Me.RowCount() - 2
                   Me.MoveNext()
               Next 
	    ElseIf Index <= 0 Then
               Me.Rewind()
	    Else
		    Me.Rewind()
		    ' Index lies between 1 and RowCount - 1 here, so the loop never moves past the last
		    ' row.
		    For i = 0 To Index - 1
				Me.MoveNext()
		    Next 
	    End If
       End Sub
   	
End Class
