' Maps the Empresas table onto a row object built on SqlClientEntity: the constructor sets
' QuerySource to "Empresas", and both loaders build their SELECT from it. They pass it to
' MyBase.LoadFromSql, which fills the entity. After a load, each typed property reads or writes
' one column of the current row through a base Get/Set pair. It passes GetField both the matching
' entry from the fields holder and the column name. The s_ properties wrap some of those typed
' properties as text, mapping an empty string to a database null. The class is MustInherit, so
' callers work with a concrete subclass.
Partial Public MustInherit Class _Empresas
	Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' Holds one entry per column. Every property passes its entry to GetField along with the
		''' literal column name, so an entry and its name must refer to the same column.
		''' </summary>
		Private fields As MyFields = New MyFields
		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing
		Private _joins As JoinsProxy = Nothing

#Region "Constructors"
		Public Sub New() 
			' Every query in this class reads QuerySource, so this assignment must run before
			' LoadAll or LoadByPrimaryKey is called. A subclass that changes the table or view
			' name would set QuerySource after this constructor has run.
			Me.QuerySource = "Empresas"
            
		End Sub


#End Region

		''' <summary>
		''' Adds nothing beyond the base call. Any extra setup for a new row, such as default column
		''' values, belongs after MyBase.AddNew() so that the new row exists when the property
		''' setters run.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
                    
		End Sub
		
		''' <summary>
		''' Returns the Boolean that LoadFromSql gives back for an unfiltered read of every row in
		''' QuerySource.
		''' </summary>
		Public Function LoadAll() As Boolean	
            
            ' No parameters are passed, so Nothing is given for the parameter list. Unlike
            ' LoadByPrimaryKey, the table name is not wrapped in square brackets here, so it is
            ' used exactly as QuerySource holds it. With the constructor's value the text is
            ' "SELECT * FROM Empresas".
            Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
		End Function





		''' <summary>
		''' Loads the row, or rows, whose key matches Codigo_emp. The key travels as a parameter in
		''' parameterList rather than being spliced into the SQL text. The Boolean result is
		''' whatever LoadFromSql returns for that query.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Codigo_emp As Int16) As Boolean

		Dim parameterList As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim wherePrimaryKey As String = ""
		Dim sqlStr As String = ""

		' The key is stored under the name that Parameters.Codigo_emp supplies. The same
		' dictionary is used twice: once to build the declaration text and again when it is handed
		' to LoadFromSql. Both therefore see the same name and value.
		parameterList.Add(Parameters.Codigo_emp, Codigo_emp)
        
        		' Whatever CriaDeclaracaoParametros builds from the parameter list is placed at
        		' the very start of sqlStr, ahead of the SELECT.
        		sqlStr = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
                ' At this point wherePrimaryKey is still the empty string it was initialised to.
                ' The concatenation therefore leaves sqlStr ending in "WHERE ", and the actual
                ' condition is appended at the final call.
                sqlStr = sqlStr & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		' Order matters here. If this assignment were moved above the previous line, the condition
		' would be concatenated there and again at the return, appearing twice in the statement.
		wherePrimaryKey = GetWherePrimaryKey()
        
		' The final text is the declaration output, then "SELECT * FROM [Empresas] WHERE ", then
		' the GetWherePrimaryKey result. That text is run as a text command together with
		' parameterList.
		Return MyBase.LoadFromSql(sqlStr & wherePrimaryKey, parameterList, UAUADODB.CommandTypeEnum.adCmdText)
        
		End Function

#Region "ColumnNamesCOM"
        ''' <summary>
        ''' SpecialName sets the special-name flag on this field in the assembly metadata. It does
        ''' not change how the field behaves at run time.
        ''' </summary>
        <System.Runtime.CompilerServices.SpecialName()> _
        Private qh As EmpresasColumnNames
        ''' <summary>
        ''' Creates the EmpresasColumnNames object on the first call and keeps it in qh. Later calls
        ''' return that same instance, so callers share one object instead of getting a new one each
        ''' time.
        ''' </summary>
        Public Function ColumnNamesCOM() As EmpresasColumnNames
            If qh Is Nothing Then qh = New EmpresasColumnNames()
            Return qh
        End Function
#End Region
#Region "Object Properties"
        ''' <summary>
        ''' Codigo_emp is the value LoadByPrimaryKey filters on. It is read and written as a 16-bit
        ''' integer through GetShort and SetShort, so any value assigned must fit Int16's range.
        ''' </summary>
        Public Overridable Property Codigo_emp() As Int16
            Get
                ' GetField resolves the column from the fields entry and the name "Codigo_emp".
                ' GetShort then converts what it finds to Int16. The result for a null column is
                ' decided by the base accessor, not here.
                Return MyBase.GetShort(MyBase.GetField(Me.fields.Codigo_emp, "Codigo_emp"))
            End Get
            Set
                MyBase.SetShort(MyBase.GetField(Me.fields.Codigo_emp, "Codigo_emp"), value)
            End Set
        End Property

        ''' <summary>
        ''' Desc_emp follows the same pattern as the other text columns: GetString and SetString
        ''' operate on the field that GetField resolves from the fields entry plus the column name.
        ''' </summary>
        Public Overridable Property Desc_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_emp, "Desc_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.Desc_emp, "Desc_emp"), value)
            End Set
        End Property

        Public Overridable Property CGC_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CGC_emp, "CGC_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.CGC_emp, "CGC_emp"), value)
            End Set
        End Property

        Public Overridable Property IE_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.IE_emp, "IE_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.IE_emp, "IE_emp"), value)
            End Set
        End Property

        Public Overridable Property Endereco_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Endereco_emp, "Endereco_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.Endereco_emp, "Endereco_emp"), value)
            End Set
        End Property

        Public Overridable Property Setor_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Setor_emp, "Setor_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.Setor_emp, "Setor_emp"), value)
            End Set
        End Property

        Public Overridable Property Cidade_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Cidade_emp, "Cidade_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.Cidade_emp, "Cidade_emp"), value)
            End Set
        End Property

        Public Overridable Property UF_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.UF_emp, "UF_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.UF_emp, "UF_emp"), value)
            End Set
        End Property

        Public Overridable Property CEP_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CEP_emp, "CEP_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.CEP_emp, "CEP_emp"), value)
            End Set
        End Property

        Public Overridable Property Fone_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Fone_emp, "Fone_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.Fone_emp, "Fone_emp"), value)
            End Set
        End Property

        Public Overridable Property Fax_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Fax_emp, "Fax_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.Fax_emp, "Fax_emp"), value)
            End Set
        End Property

        ''' <summary>
        ''' RedIcms_emp is the only column here that goes through GetDouble and SetDouble. Its
        ''' string form, s_RedIcms_emp, therefore uses the Double text conversions.
        ''' </summary>
        Public Overridable Property RedIcms_emp() As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.RedIcms_emp, "RedIcms_emp"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(Me.fields.RedIcms_emp, "RedIcms_emp"), value)
            End Set
        End Property

        ''' <summary>
        ''' The Byte-typed columns, such as IpiIsenta_emp, AtInat_emp and OptSimples_emp, go through
        ''' GetByte and SetByte. Values outside 0 to 255 cannot be assigned.
        ''' </summary>
        Public Overridable Property IpiIsenta_emp() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.IpiIsenta_emp, "IpiIsenta_emp"))
            End Get
            Set
                MyBase.SetByte(MyBase.GetField(Me.fields.IpiIsenta_emp, "IpiIsenta_emp"), value)
            End Set
        End Property

        Public Overridable Property AtInat_emp() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_emp, "AtInat_emp"))
            End Get
            Set
                MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_emp, "AtInat_emp"), value)
            End Set
        End Property

        Public Overridable Property CodEmPresaNet_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodEmPresaNet_emp, "CodEmPresaNet_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.CodEmPresaNet_emp, "CodEmPresaNet_emp"), value)
            End Set
        End Property

        Public Overridable Property Anexos_Emp() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Emp, "Anexos_Emp"))
            End Get
            Set
                MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Emp, "Anexos_Emp"), value)
            End Set
        End Property

        Public Overridable Property InscrMunic_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.InscrMunic_emp, "InscrMunic_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.InscrMunic_emp, "InscrMunic_emp"), value)
            End Set
        End Property

        Public Overridable Property EmpresaFolha_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.EmpresaFolha_emp, "EmpresaFolha_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.EmpresaFolha_emp, "EmpresaFolha_emp"), value)
            End Set
        End Property

        ''' <summary>
        ''' NumCid_emp uses the 32-bit GetInteger and SetInteger pair, as do NumBrr_emp, NumLogr_emp
        ''' and CodPesEmpresa_emp.
        ''' </summary>
        Public Overridable Property NumCid_emp() As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCid_emp, "NumCid_emp"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumCid_emp, "NumCid_emp"), value)
            End Set
        End Property

        Public Overridable Property Email_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Email_emp, "Email_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.Email_emp, "Email_emp"), value)
            End Set
        End Property

        Public Overridable Property TipoInsc_emp() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoInsc_emp, "TipoInsc_emp"))
            End Get
            Set
                MyBase.SetByte(MyBase.GetField(Me.fields.TipoInsc_emp, "TipoInsc_emp"), value)
            End Set
        End Property

        Public Overridable Property NumEnd_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.NumEnd_emp, "NumEnd_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.NumEnd_emp, "NumEnd_emp"), value)
            End Set
        End Property

        Public Overridable Property OptSimples_emp() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.OptSimples_emp, "OptSimples_emp"))
            End Get
            Set
                MyBase.SetByte(MyBase.GetField(Me.fields.OptSimples_emp, "OptSimples_emp"), value)
            End Set
        End Property

        Public Overridable Property QtdeSocio_Emp() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.QtdeSocio_Emp, "QtdeSocio_Emp"))
            End Get
            Set
                MyBase.SetByte(MyBase.GetField(Me.fields.QtdeSocio_Emp, "QtdeSocio_Emp"), value)
            End Set
        End Property

        Public Overridable Property DDDFone_Emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.DDDFone_Emp, "DDDFone_Emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.DDDFone_Emp, "DDDFone_Emp"), value)
            End Set
        End Property

        Public Overridable Property DDDFax_Emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.DDDFax_Emp, "DDDFax_Emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.DDDFax_Emp, "DDDFax_Emp"), value)
            End Set
        End Property

        ''' <summary>
        ''' IncetivadorCultural_emp is the only Boolean-typed column in this class and goes through
        ''' GetBoolean and SetBoolean. The misspelled name is used as it stands, because it must
        ''' match the name given to GetField.
        ''' </summary>
        Public Overridable Property IncetivadorCultural_emp() As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(Me.fields.IncetivadorCultural_emp, "IncetivadorCultural_emp"))
            End Get
            Set
                MyBase.SetBoolean(MyBase.GetField(Me.fields.IncetivadorCultural_emp, "IncetivadorCultural_emp"), value)
            End Set
        End Property

        Public Overridable Property CodIdxCorrPat_Emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodIdxCorrPat_Emp, "CodIdxCorrPat_Emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.CodIdxCorrPat_Emp, "CodIdxCorrPat_Emp"), value)
            End Set
        End Property

        Public Overridable Property CodIdxIndPat_Emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodIdxIndPat_Emp, "CodIdxIndPat_Emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.CodIdxIndPat_Emp, "CodIdxIndPat_Emp"), value)
            End Set
        End Property

        ''' <summary>
        ''' DataSimples_emp is the only DateTime column and goes through GetDateTime and
        ''' SetDateTime.
        ''' </summary>
        Public Overridable Property DataSimples_emp() As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataSimples_emp, "DataSimples_emp"))
            End Get
            Set
                MyBase.SetDateTime(MyBase.GetField(Me.fields.DataSimples_emp, "DataSimples_emp"), value)
            End Set
        End Property

        Public Overridable Property InsNIRE_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.InsNIRE_emp, "InsNIRE_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.InsNIRE_emp, "InsNIRE_emp"), value)
            End Set
        End Property

        Public Overridable Property InsSuframa_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.InsSuframa_emp, "InsSuframa_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.InsSuframa_emp, "InsSuframa_emp"), value)
            End Set
        End Property

        Public Overridable Property NumBrr_emp() As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBrr_emp, "NumBrr_emp"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumBrr_emp, "NumBrr_emp"), value)
            End Set
        End Property

        Public Overridable Property NumLogr_emp() As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLogr_emp, "NumLogr_emp"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumLogr_emp, "NumLogr_emp"), value)
            End Set
        End Property

        Public Overridable Property CodPesEmpresa_emp() As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesEmpresa_emp, "CodPesEmpresa_emp"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesEmpresa_emp, "CodPesEmpresa_emp"), value)
            End Set
        End Property

        Public Overridable Property CodGrupo_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodGrupo_emp, "CodGrupo_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.CodGrupo_emp, "CodGrupo_emp"), value)
            End Set
        End Property

        ''' <summary>
        ''' NomeFantasia_emp is the last typed property. Unlike the first twelve columns, none of
        ''' the columns from IpiIsenta_emp onward has a matching s_ string property below.
        ''' </summary>
        Public Overridable Property NomeFantasia_emp() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.NomeFantasia_emp, "NomeFantasia_emp"))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(Me.fields.NomeFantasia_emp, "NomeFantasia_emp"), value)
            End Set
        End Property


#End Region  
		
#Region "String Properties"

        ''' <summary>
        ''' Gives the key as text. A null column reads as String.Empty rather than going through the
        ''' Int16 getter. Assigning "" or Nothing turns the column back into null. VB's = operator
        ''' treats Nothing as equal to String.Empty, so both values take the null branch.
        ''' </summary>
        Public Overridable Property s_Codigo_emp As String
            Get
                ' The null check comes before the conversion, so GetShortAsString is only reached
                ' when the column holds a value.
                If Me.IsColumnNull("Codigo_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Codigo_emp, "Codigo_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Codigo_emp")
                Else
                    ' The text is converted by SetShortAsString, and the result is stored through
                    ' the Codigo_emp property. A non-empty string therefore ends up on the same
                    ' SetShort path as a direct numeric assignment.
                    Me.Codigo_emp = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null mapping as s_Codigo_emp. Reading a null Desc_emp gives "", and writing ""
        ''' stores null rather than an empty string. After s_Desc_emp = "", the column is null and
        ''' IsColumnNull("Desc_emp") is what the getter checks.
        ''' </summary>
        Public Overridable Property s_Desc_emp As String
            Get
                If Me.IsColumnNull("Desc_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Desc_emp, "Desc_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Desc_emp")
                Else
                    ' Non-empty text goes through SetStringAsString and then the Desc_emp setter,
                    ' so it reaches the column through SetString like any direct assignment.
                    Me.Desc_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for CGC_emp. An empty or Nothing value nulls the column, and a null column
        ''' reads back as "".
        ''' </summary>
        Public Overridable Property s_CGC_emp As String
            Get
                If Me.IsColumnNull("CGC_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CGC_emp, "CGC_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CGC_emp")
                Else
                    Me.CGC_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for IE_emp with the same empty-to-null rule.
        ''' </summary>
        Public Overridable Property s_IE_emp As String
            Get
                If Me.IsColumnNull("IE_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IE_emp, "IE_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("IE_emp")
                Else
                    Me.IE_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for Endereco_emp. Setting it to "" does not store an empty string; it makes
        ''' the column null.
        ''' </summary>
        Public Overridable Property s_Endereco_emp As String
            Get
                If Me.IsColumnNull("Endereco_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Endereco_emp, "Endereco_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Endereco_emp")
                Else
                    Me.Endereco_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for Setor_emp following the same null mapping.
        ''' </summary>
        Public Overridable Property s_Setor_emp As String
            Get
                If Me.IsColumnNull("Setor_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Setor_emp, "Setor_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Setor_emp")
                Else
                    Me.Setor_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for Cidade_emp following the same null mapping.
        ''' </summary>
        Public Overridable Property s_Cidade_emp As String
            Get
                If Me.IsColumnNull("Cidade_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cidade_emp, "Cidade_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Cidade_emp")
                Else
                    Me.Cidade_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for UF_emp. The getter checks IsColumnNull using the literal "UF_emp",
        ''' which must match the name passed to GetField.
        ''' </summary>
        Public Overridable Property s_UF_emp As String
            Get
                If Me.IsColumnNull("UF_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UF_emp, "UF_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("UF_emp")
                Else
                    Me.UF_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for CEP_emp. A blank value nulls the column rather than storing "".
        ''' </summary>
        Public Overridable Property s_CEP_emp As String
            Get
                If Me.IsColumnNull("CEP_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CEP_emp, "CEP_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("CEP_emp")
                Else
                    Me.CEP_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for Fone_emp following the same null mapping.
        ''' </summary>
        Public Overridable Property s_Fone_emp As String
            Get
                If Me.IsColumnNull("Fone_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Fone_emp, "Fone_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Fone_emp")
                Else
                    Me.Fone_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text wrapper for Fax_emp following the same null mapping.
        ''' </summary>
        Public Overridable Property s_Fax_emp As String
            Get
                If Me.IsColumnNull("Fax_emp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Fax_emp, "Fax_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("Fax_emp")
                Else
                    Me.Fax_emp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Numeric text wrapper. For example, assigning "" makes RedIcms_emp null, while any other
        ''' text is converted by SetDoubleAsString and stored through the RedIcms_emp Double setter.
        ''' </summary>
        Public Overridable Property s_RedIcms_emp As String
            Get
                If Me.IsColumnNull("RedIcms_emp") Then
                    Return String.Empty
                Else
                    ' GetDoubleAsString runs only after the null check, so a null RedIcms_emp
                    ' never reaches the Double-to-text conversion.
                    Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.RedIcms_emp, "RedIcms_emp"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    Me.SetColumnNull("RedIcms_emp")
                Else
                    ' Because the converted value is assigned through RedIcms_emp, a subclass
                    ' override of that property also applies to values written as text here.
                    Me.RedIcms_emp = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property


#End Region		

End Class
