' Maps one row of the CodigoServicoFiscal source onto an entity built on SqlClientEntity and
' exposes each column as a typed property. The constructor fixes QuerySource, and both loaders
' splice it into their SELECT text. LoadAll reads the whole source without parameters.
' LoadByPrimaryKey sends a one-entry parameter list together with a prefix built from it and the
' base class's primary-key condition. Every property reads or writes through the base class: it
' asks GetField for the column, passing a MyFields member and the column name, then converts with
' the typed Get or Set helper that matches the property type. The class is MustInherit, so it is
' only used through a derived type.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _CodigoServicoFiscal
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource must be set before any load runs, because LoadAll and LoadByPrimaryKey both
		''' build their FROM clause from it. A change to it here redirects both queries at once.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "CodigoServicoFiscal"
		End Sub

	''' <summary>
	''' Forwards to the base AddNew without adding any work, so callers get exactly the new-row
	''' setup the base performs. It stays overridable for derived classes.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row and column of QuerySource and returns LoadFromSql's Boolean unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The parameter collection is left as Nothing because the statement has no placeholders,
		' so LoadFromSql receives Nothing rather than an empty ListDictionary.
		Dim parameters As ListDictionary = Nothing
    
		' adCmdText makes the ADO layer run the string as SQL text rather than as a stored
		' procedure or table name. With the constructor's value the text is SELECT * FROM
		' CodigoServicoFiscal; the name is not bracketed here, unlike in LoadByPrimaryKey.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row matching the given Num_csf. For Num_csf = 5 the dictionary holds one entry,
	''' the Parameters.Num_csf key mapped to 5. The text sent is the prefix built from that
	''' dictionary, then SELECT * FROM [CodigoServicoFiscal] WHERE, then the condition from
	''' GetWherePrimaryKey, and the Boolean from LoadFromSql is returned as is.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_csf As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""

		' The key comes from this class's Parameters member rather than a literal, and the same
		' dictionary feeds both the prefix text and the values handed to LoadFromSql.
		parameters.Add(_CodigoServicoFiscal.Parameters.Num_csf, Num_csf)
		' The string that CriaDeclaracaoParametros builds from the dictionary is placed ahead of
		' the SELECT, so both travel to LoadFromSql as one command text.
		Dim SqlLoadByPrimaryKey As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still the empty string at this point, so this concatenation ends with
		' the word WHERE and a trailing space. The condition itself is only added in the
		' LoadFromSql call below.
		SqlLoadByPrimaryKey = SqlLoadByPrimaryKey + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' The base class supplies the condition text, so this class writes only the parameter
		' value, not the key column's condition, into the SQL itself.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		' The pieces join in the order prefix, SELECT ... WHERE, condition. The only separator
		' between WHERE and the condition is the trailing space already present in the SELECT
		' text.
		Return MyBase.LoadFromSql(SqlLoadByPrimaryKey + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#Region "Where Clause"

	''' <summary>
	''' There is one MyFields instance per entity. Every property passes its matching member to
	''' GetField along with the column name, so all field lookups for this object go through this
	''' single instance.
	''' </summary>
	Private fields As MyFields = New MyFields

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Private _columnNames As CodigoServicoFiscalColumnNames

	''' <summary>
	''' Creates the column-name object on the first call and hands back that same instance on every
	''' later call to this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As CodigoServicoFiscalColumnNames

		' Because creation is deferred, an entity that never asks for column names never allocates
		' the object.
		If (_columnNames Is Nothing)  Then
			_columnNames = New CodigoServicoFiscalColumnNames()
		End If    

		Return _columnNames

	End Function

#End Region

#Region "Campos"

        ''' <summary>
        ''' Num_csf is the column LoadByPrimaryKey loads by. Like every property below, its getter
        ''' and setter each call GetField with the MyFields member and a column-name literal, then
        ''' convert with the helper named after the property type. The literal must keep the
        ''' column's spelling, because renaming the property alone leaves it unchanged.
        ''' </summary>
        Public Overridable Property Num_csf As Integer
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.Num_csf, "Num_csf")
                    Return MyBase.GetInteger(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.Num_csf, "Num_csf")
					MyBase.SetInteger(o, value)
                End Set
        End property

        ''' <summary>
        ''' String columns go through GetString and SetString. This class applies no trimming or
        ''' length check before the value reaches SetString.
        ''' </summary>
        Public Overridable Property Descr_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.Descr_csf, "Descr_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.Descr_csf, "Descr_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        ''' <summary>
        ''' The Double columns come in PorcBaseCalculo and Porc pairs sharing a suffix, each read
        ''' with GetDouble. This class stores both numbers as given and never combines one with the
        ''' other.
        ''' </summary>
        Public Overridable Property PorcBaseCalculoIRRF_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoIRRF_csf, "PorcBaseCalculoIRRF_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoIRRF_csf, "PorcBaseCalculoIRRF_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        ''' <summary>
        ''' Values set here go straight to SetDouble; no range such as 0 to 100 is enforced at this
        ''' level.
        ''' </summary>
        Public Overridable Property PorcIRRF_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcIRRF_csf, "PorcIRRF_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcIRRF_csf, "PorcIRRF_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        ''' <summary>
        ''' Boolean flags use GetBoolean and SetBoolean. There are seven DeduzirNf flags, for IRRF,
        ''' INSS, PIS, COFINS, CSLL, ISS and INSSAdicional, each kept in its own column.
        ''' </summary>
        Public Overridable Property DeduzirNfIRRF_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfIRRF_csf, "DeduzirNfIRRF_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfIRRF_csf, "DeduzirNfIRRF_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        ''' <summary>
        ''' ReterINSSMenorQueMinimo_csf has no counterpart for any other suffix group in this
        ''' entity.
        ''' </summary>
        Public Overridable Property ReterINSSMenorQueMinimo_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.ReterINSSMenorQueMinimo_csf, "ReterINSSMenorQueMinimo_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.ReterINSSMenorQueMinimo_csf, "ReterINSSMenorQueMinimo_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        ''' <summary>
        ''' The INSS group is spread over PorcBaseCalculoINSS_csf, PorcINSS_csf, DeduzirNfINSS_csf,
        ''' NumCimpINSS_csf and CapINSS_csf. These are declared far apart, so a change to the group
        ''' means editing each of those properties.
        ''' </summary>
        Public Overridable Property PorcBaseCalculoINSS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoINSS_csf, "PorcBaseCalculoINSS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoINSS_csf, "PorcBaseCalculoINSS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property PorcINSS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcINSS_csf, "PorcINSS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcINSS_csf, "PorcINSS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property DeduzirNfINSS_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfINSS_csf, "DeduzirNfINSS_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfINSS_csf, "DeduzirNfINSS_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        ''' <summary>
        ''' The PIS, COFINS and CSLL groups share the INSS shape: base percentage, percentage and
        ''' deduction flag here, with their NumCimp and Cap columns declared further down.
        ''' </summary>
        Public Overridable Property PorcBaseCalculoPIS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoPIS_csf, "PorcBaseCalculoPIS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoPIS_csf, "PorcBaseCalculoPIS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property PorcPIS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcPIS_csf, "PorcPIS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcPIS_csf, "PorcPIS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property DeduzirNfPIS_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfPIS_csf, "DeduzirNfPIS_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfPIS_csf, "DeduzirNfPIS_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        Public Overridable Property PorcBaseCalculoCOFINS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoCOFINS_csf, "PorcBaseCalculoCOFINS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoCOFINS_csf, "PorcBaseCalculoCOFINS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property PorcCOFINS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcCOFINS_csf, "PorcCOFINS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcCOFINS_csf, "PorcCOFINS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property DeduzirNfCOFINS_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfCOFINS_csf, "DeduzirNfCOFINS_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfCOFINS_csf, "DeduzirNfCOFINS_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        ''' <summary>
        ''' CSLL's base percentage is independent of PorcCSLL_csf; setting one does not touch the
        ''' other's column.
        ''' </summary>
        Public Overridable Property PorcBaseCalculoCSLL_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoCSLL_csf, "PorcBaseCalculoCSLL_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoCSLL_csf, "PorcBaseCalculoCSLL_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property PorcCSLL_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcCSLL_csf, "PorcCSLL_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcCSLL_csf, "PorcCSLL_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property DeduzirNfCSLL_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfCSLL_csf, "DeduzirNfCSLL_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfCSLL_csf, "DeduzirNfCSLL_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        ''' <summary>
        ''' UsrCad_csf and DataCad_csf are plain read-write properties. Nothing in this class fills
        ''' them when AddNew runs, so their values depend on the caller or the base class.
        ''' </summary>
        Public Overridable Property UsrCad_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.UsrCad_csf, "UsrCad_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.UsrCad_csf, "UsrCad_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        ''' <summary>
        ''' DateTime is a value type, so this getter returns a DateTime rather than Nothing. How a
        ''' database null maps to it is decided inside GetDateTime, not here.
        ''' </summary>
        Public Overridable Property DataCad_csf As DateTime
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DataCad_csf, "DataCad_csf")
                    Return MyBase.GetDateTime(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DataCad_csf, "DataCad_csf")
					MyBase.SetDateTime(o, value)
                End Set
        End property

        ''' <summary>
        ''' Byte properties use GetByte and SetByte, which limits the value to 0 to 255 on the .NET
        ''' side. This class defines no meaning for the individual numbers.
        ''' </summary>
        Public Overridable Property AtInat_csf As Byte
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.AtInat_csf, "AtInat_csf")
                    Return MyBase.GetByte(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.AtInat_csf, "AtInat_csf")
					MyBase.SetByte(o, value)
                End Set
        End property

        ''' <summary>
        ''' There are six NumCimp integers, for IRRF, PIS, COFINS, CSLL, INSS and ISS. No lookup or
        ''' existence check of the number is done in this class.
        ''' </summary>
        Public Overridable Property NumCimpIRRF_csf As Integer
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpIRRF_csf, "NumCimpIRRF_csf")
                    Return MyBase.GetInteger(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpIRRF_csf, "NumCimpIRRF_csf")
					MyBase.SetInteger(o, value)
                End Set
        End property

        Public Overridable Property NumCimpPIS_csf As Integer
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpPIS_csf, "NumCimpPIS_csf")
                    Return MyBase.GetInteger(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpPIS_csf, "NumCimpPIS_csf")
					MyBase.SetInteger(o, value)
                End Set
        End property

        Public Overridable Property NumCimpCOFINS_csf As Integer
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpCOFINS_csf, "NumCimpCOFINS_csf")
                    Return MyBase.GetInteger(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpCOFINS_csf, "NumCimpCOFINS_csf")
					MyBase.SetInteger(o, value)
                End Set
        End property

        Public Overridable Property NumCimpCSLL_csf As Integer
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpCSLL_csf, "NumCimpCSLL_csf")
                    Return MyBase.GetInteger(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpCSLL_csf, "NumCimpCSLL_csf")
					MyBase.SetInteger(o, value)
                End Set
        End property

        Public Overridable Property NumCimpINSS_csf As Integer
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpINSS_csf, "NumCimpINSS_csf")
                    Return MyBase.GetInteger(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpINSS_csf, "NumCimpINSS_csf")
					MyBase.SetInteger(o, value)
                End Set
        End property

        ''' <summary>
        ''' The ISS group is declared after the NumCimp block rather than beside the other groups,
        ''' but follows the same pattern: GetDouble for both percentages, GetBoolean for the flag
        ''' and GetInteger for NumCimpISS_csf.
        ''' </summary>
        Public Overridable Property PorcBaseCalculoISS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoISS_csf, "PorcBaseCalculoISS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoISS_csf, "PorcBaseCalculoISS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property PorcISS_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcISS_csf, "PorcISS_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcISS_csf, "PorcISS_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property DeduzirNfISS_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfISS_csf, "DeduzirNfISS_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfISS_csf, "DeduzirNfISS_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        Public Overridable Property NumCimpISS_csf As Integer
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpISS_csf, "NumCimpISS_csf")
                    Return MyBase.GetInteger(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.NumCimpISS_csf, "NumCimpISS_csf")
					MyBase.SetInteger(o, value)
                End Set
        End property

        ''' <summary>
        ''' UsoPara_csf is a Byte like AtInat_csf and TipoINSSAdicional_csf, so code that branches
        ''' on it sees only values within the Byte range.
        ''' </summary>
        Public Overridable Property UsoPara_csf As Byte
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.UsoPara_csf, "UsoPara_csf")
                    Return MyBase.GetByte(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.UsoPara_csf, "UsoPara_csf")
					MyBase.SetByte(o, value)
                End Set
        End property

        ''' <summary>
        ''' CodigoTtsr_csf, CodigoCsrf_csf and CodigoTnrr_csf are typed as String, so any comparison
        ''' against them is a text comparison, not a numeric one.
        ''' </summary>
        Public Overridable Property CodigoTtsr_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CodigoTtsr_csf, "CodigoTtsr_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CodigoTtsr_csf, "CodigoTtsr_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        ''' <summary>
        ''' The INSSAdicional group has a base percentage, a percentage, a deduction flag and
        ''' TipoINSSAdicional_csf, but no NumCimp or Cap property in this class.
        ''' </summary>
        Public Overridable Property PorcBaseCalculoINSSAdicional_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoINSSAdicional_csf, "PorcBaseCalculoINSSAdicional_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcBaseCalculoINSSAdicional_csf, "PorcBaseCalculoINSSAdicional_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property PorcINSSAdicional_csf As Double
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.PorcINSSAdicional_csf, "PorcINSSAdicional_csf")
                    Return MyBase.GetDouble(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.PorcINSSAdicional_csf, "PorcINSSAdicional_csf")
					MyBase.SetDouble(o, value)
                End Set
        End property

        Public Overridable Property DeduzirNfINSSAdicional_csf As Boolean
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfINSSAdicional_csf, "DeduzirNfINSSAdicional_csf")
                    Return MyBase.GetBoolean(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.DeduzirNfINSSAdicional_csf, "DeduzirNfINSSAdicional_csf")
					MyBase.SetBoolean(o, value)
                End Set
        End property

        ''' <summary>
        ''' TipoINSSAdicional_csf is the only Tipo column mapped by this entity.
        ''' </summary>
        Public Overridable Property TipoINSSAdicional_csf As Byte
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.TipoINSSAdicional_csf, "TipoINSSAdicional_csf")
                    Return MyBase.GetByte(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.TipoINSSAdicional_csf, "TipoINSSAdicional_csf")
					MyBase.SetByte(o, value)
                End Set
        End property

        Public Overridable Property CodigoCsrf_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CodigoCsrf_csf, "CodigoCsrf_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CodigoCsrf_csf, "CodigoCsrf_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        ''' <summary>
        ''' There are six Cap columns, for ISS, IRRF, PIS, COFINS, CSLL and INSS. They are Strings
        ''' even though the other columns of the same groups are numeric or Boolean.
        ''' </summary>
        Public Overridable Property CapISS_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CapISS_csf, "CapISS_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CapISS_csf, "CapISS_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        Public Overridable Property CapIRRF_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CapIRRF_csf, "CapIRRF_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CapIRRF_csf, "CapIRRF_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        Public Overridable Property CapPIS_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CapPIS_csf, "CapPIS_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CapPIS_csf, "CapPIS_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        Public Overridable Property CapCOFINS_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CapCOFINS_csf, "CapCOFINS_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CapCOFINS_csf, "CapCOFINS_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        Public Overridable Property CapCSLL_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CapCSLL_csf, "CapCSLL_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CapCSLL_csf, "CapCSLL_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        Public Overridable Property CapINSS_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CapINSS_csf, "CapINSS_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CapINSS_csf, "CapINSS_csf")
					MyBase.SetString(o, value)
                End Set
        End property

        ''' <summary>
        ''' CodigoTnrr_csf is the last column mapped. A new column needs a property in this same
        ''' GetField pattern plus a matching MyFields member, because every getter and setter takes
        ''' its field reference from there.
        ''' </summary>
        Public Overridable Property CodigoTnrr_csf As String
                Get
                    Dim o As Field = MyBase.GetField(Me.fields.CodigoTnrr_csf, "CodigoTnrr_csf")
                    Return MyBase.GetString(o)
                End Get
                Set
                    Dim o As Field = MyBase.GetField(Me.fields.CodigoTnrr_csf, "CodigoTnrr_csf")
					MyBase.SetString(o, value)
                End Set
        End property

#End Region

    End Class
