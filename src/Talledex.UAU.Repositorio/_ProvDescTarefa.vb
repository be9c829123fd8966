' Maps the ProvDescTarefa table onto a SqlClientEntity. Typed and string properties read and write
' the columns of the current row, and the load, insert, update and delete commands are all built
' from the parameter factories in Parameters. The load, insert and delete builders take the table
' name from QuerySource, which the constructor sets, and the names in ColumnNames equal the
' parameter names without the "@". Where, Aggregate and Joins hand out helper objects that are
' created on first use and register conditions on the base Query as their properties are read, so
' reading one of those properties has a side effect. The Info-based methods validate a
' ProvDescTarefaInfo before passing it to the base class, and AddNew and Delete also update the
' loaded rows by finding the row with its two-part key.
Imports UAUADODB
Imports Talledex.UAU.DAL


''' <summary>
''' The abstract class for the <see cref="ProvDescTarefa"/> class.
''' <list type="bullet">
''' <item>To customize, provide any additional methods AND/OR OVERRIDES in the ProvDescTarefa class.</item>
''' </list>
''' </summary>
Public MustInherit Class _ProvDescTarefa
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource names the table for LoadAll, LoadByPrimaryKey, GetInsertCommand,
		' GetDeleteCommand and the where registration, so it must be set before any of them runs.
		Me.QuerySource = "ProvDescTarefa"
	End Sub


	''' <summary>
	''' A plain pass-through. AddNew(objProvDescTarefaInfo) below calls MyBase.AddNew directly, so
	''' it does not go through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table. Nothing is passed as the parameter list because the statement
	''' has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametros As System.Collections.Specialized.ListDictionary = Nothing

		
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Loads the row with the given two-part key. The command text starts with the parameter
	''' declarations built from the list, then the SELECT, then the base class's primary key
	''' condition. The two values are added in the same order in which GetPrimaryKeyFields lists the
	''' key columns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPesSind_PDTar As System.Int32, ByVal CodProvDesc_PDTar As System.Int16) As Boolean

		Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()

		Dim strSQL As String = ""

		' The list keys are the Parameter objects read from Parameters and the values are the
		' typed arguments. Both Add calls must come before the declaration text is built from the
		' list.
		parametros.Add(Parameters.CodPesSind_PDTar, CodPesSind_PDTar)
		parametros.Add(Parameters.CodProvDesc_PDTar, CodProvDesc_PDTar)

		strSQL &= UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		strSQL &= "SELECT * FROM [" + Me.QuerySource + "] WHERE "

		Dim whereSQL As String = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL & whereSQL, parametros, CommandTypeEnum.adCmdText)

	End Function





    ''' <summary>
    ''' Factory properties for the six column parameters. Every read calls CriaADODBAParameter again
    ''' and nothing is cached in this class, so CreateParameters, GetDeleteCommand and the clause
    ''' helpers each append the result of their own call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        
        Public Shared ReadOnly Property CodPesSind_PDTar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesSind_PDTar", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        ''' <summary>
        ''' SmallInt pairs with the Int16 key argument and property. The two TinyInt parameters
        ''' below pair with Byte properties, so the typed setters can't take values above 255.
        ''' </summary>
        Public Shared ReadOnly Property CodProvDesc_PDTar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDTar", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComposicaoTarefa_PDTar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ComposicaoTarefa_PDTar", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComposicaoHE_PDTar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ComposicaoHE_PDTar", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_PDTar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_PDTar", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrCad_PDTar() As UAUADODB.Parameter
            Get
                ' This is the only parameter given a non-zero size. The others use fixed-width SQL
                ' types and pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_PDTar", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        
    End Class

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. ColumnNames is hidden from COM and holds only
    ''' constants, so these instance properties return the same strings through
    ''' ProvDescTarefa.ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class ProvDescTarefaColumnNames


        Public ReadOnly Property CodPesSind_PDTar() As String
            Get
                Return ProvDescTarefa.ColumnNames.CodPesSind_PDTar
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDTar() As String
            Get
                Return ProvDescTarefa.ColumnNames.CodProvDesc_PDTar
            End Get
        End Property

        Public ReadOnly Property ComposicaoTarefa_PDTar() As String
            Get
                Return ProvDescTarefa.ColumnNames.ComposicaoTarefa_PDTar
            End Get
        End Property

        Public ReadOnly Property ComposicaoHE_PDTar() As String
            Get
                Return ProvDescTarefa.ColumnNames.ComposicaoHE_PDTar
            End Get
        End Property

        Public ReadOnly Property DataCad_PDTar() As String
            Get
                Return ProvDescTarefa.ColumnNames.DataCad_PDTar
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDTar() As String
            Get
                Return ProvDescTarefa.ColumnNames.UsrCad_PDTar
            End Get
        End Property

    End Class

    
    ''' <summary>
    ''' Hands out one ProvDescTarefaColumnNames per entity. A Static local in an instance method
    ''' lives with the instance, so the first call creates the object and later calls return it.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProvDescTarefaColumnNames
        Static _ProvDescTarefa_ProvDescTarefaColumnNames As ProvDescTarefaColumnNames
        If _ProvDescTarefa_ProvDescTarefaColumnNames Is Nothing Then
            _ProvDescTarefa_ProvDescTarefaColumnNames = New ProvDescTarefaColumnNames()
        End If
        Return _ProvDescTarefa_ProvDescTarefaColumnNames
    End Function
	
    
    ''' <summary>
    ''' Each constant equals its parameter name without the "@". GetInsertCommand builds column
    ''' names by stripping "@" from the parameter names, so renaming a column means changing both
    ''' the constant and the parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        
        Public Const CodPesSind_PDTar As String = "CodPesSind_PDTar"
        Public Const CodProvDesc_PDTar As String = "CodProvDesc_PDTar"
        Public Const ComposicaoTarefa_PDTar As String = "ComposicaoTarefa_PDTar"
        Public Const ComposicaoHE_PDTar As String = "ComposicaoHE_PDTar"
        Public Const DataCad_PDTar As String = "DataCad_PDTar"
        Public Const UsrCad_PDTar As String = "UsrCad_PDTar"
    End Class
    
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields
    
        Private _CodPesSind_PDTar As UAUADODB.Field
        Private _CodProvDesc_PDTar As UAUADODB.Field
        Private _ComposicaoTarefa_PDTar As UAUADODB.Field
        Private _ComposicaoHE_PDTar As UAUADODB.Field
        Private _DataCad_PDTar As UAUADODB.Field
        Private _UsrCad_PDTar As UAUADODB.Field
        
        Public Property CodPesSind_PDTar As UAUADODB.Field
        Get
            Return _CodPesSind_PDTar
        End Get
        Set(ByVal value As UAUADODB.Field)
            _CodPesSind_PDTar = value
        End Set
        End Property
        
        Public Property CodProvDesc_PDTar As UAUADODB.Field
        Get
            Return _CodProvDesc_PDTar
        End Get
        Set(ByVal value As UAUADODB.Field)
            _CodProvDesc_PDTar = value
        End Set
        End Property
        
        Public Property ComposicaoTarefa_PDTar As UAUADODB.Field
        Get
            Return _ComposicaoTarefa_PDTar
        End Get
        Set(ByVal value As UAUADODB.Field)
            _ComposicaoTarefa_PDTar = value
        End Set
        End Property
        
        Public Property ComposicaoHE_PDTar As UAUADODB.Field
        Get
            Return _ComposicaoHE_PDTar
        End Get
        Set(ByVal value As UAUADODB.Field)
            _ComposicaoHE_PDTar = value
        End Set
        End Property
        
        Public Property DataCad_PDTar As UAUADODB.Field
        Get
            Return _DataCad_PDTar
        End Get
        Set(ByVal value As UAUADODB.Field)
            _DataCad_PDTar = value
        End Set
        End Property
        
        Public Property UsrCad_PDTar As UAUADODB.Field
        Get
            Return _UsrCad_PDTar
        End Get
        Set(ByVal value As UAUADODB.Field)
            _UsrCad_PDTar = value
        End Set
        End Property
        
    End Class
    
	
    ''' <summary>
    ''' One instance per entity, used by both the typed and the s_ properties.
    ''' </summary>
    Private fields As New MyFields()
    
    
    ''' <summary>
    ''' Typed accessor for the current row. It pairs the Field slot with the column name through
    ''' GetField and converts the value with the base getter or setter that matches the parameter's
    ''' SQL type. Int is used here, and the properties below follow the same pattern.
    ''' </summary>
    Public Overridable Property CodPesSind_PDTar() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesSind_PDTar, ColumnNames.CodPesSind_PDTar))
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesSind_PDTar, ColumnNames.CodPesSind_PDTar), value)
        End Set
    End Property
    
    Public Overridable Property CodProvDesc_PDTar() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodProvDesc_PDTar, ColumnNames.CodProvDesc_PDTar))
        End Get
        Set(ByVal value As System.Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodProvDesc_PDTar, ColumnNames.CodProvDesc_PDTar), value)
        End Set
    End Property
    
    Public Overridable Property ComposicaoTarefa_PDTar() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ComposicaoTarefa_PDTar, ColumnNames.ComposicaoTarefa_PDTar))
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.ComposicaoTarefa_PDTar, ColumnNames.ComposicaoTarefa_PDTar), value)
        End Set
    End Property
    
    Public Overridable Property ComposicaoHE_PDTar() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ComposicaoHE_PDTar, ColumnNames.ComposicaoHE_PDTar))
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.ComposicaoHE_PDTar, ColumnNames.ComposicaoHE_PDTar), value)
        End Set
    End Property
    
    Public Overridable Property DataCad_PDTar() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_PDTar, ColumnNames.DataCad_PDTar))
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_PDTar, ColumnNames.DataCad_PDTar), value)
        End Set
    End Property
    
    Public Overridable Property UsrCad_PDTar() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_PDTar, ColumnNames.UsrCad_PDTar))
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_PDTar, ColumnNames.UsrCad_PDTar), value)
        End Set
    End Property
    

    
    ''' <summary>
    ''' String form of the column. A null column reads as String.Empty, and writing String.Empty
    ''' sets the column to null. VB's = treats Nothing as equal to String.Empty, so assigning
    ''' Nothing also nulls the column. Any other text is converted by SetIntegerAsString and stored
    ''' through the typed CodPesSind_PDTar setter.
    ''' </summary>
    Public Overridable Property s_CodPesSind_PDTar() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPesSind_PDTar) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesSind_PDTar, ColumnNames.CodPesSind_PDTar))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPesSind_PDTar)
            Else
                Me.CodPesSind_PDTar = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same null rule as s_CodPesSind_PDTar. Non-empty text is converted by
    ''' SetShortAsString before it reaches the Int16 setter.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_PDTar() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodProvDesc_PDTar) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodProvDesc_PDTar, ColumnNames.CodProvDesc_PDTar))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodProvDesc_PDTar)
            Else
                Me.CodProvDesc_PDTar = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Non-empty text goes through SetByteAsString and then the Byte setter, so it is bound by the
    ''' Byte range.
    ''' </summary>
    Public Overridable Property s_ComposicaoTarefa_PDTar() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ComposicaoTarefa_PDTar) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ComposicaoTarefa_PDTar, ColumnNames.ComposicaoTarefa_PDTar))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ComposicaoTarefa_PDTar)
            Else
                Me.ComposicaoTarefa_PDTar = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_ComposicaoHE_PDTar() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ComposicaoHE_PDTar) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ComposicaoHE_PDTar, ColumnNames.ComposicaoHE_PDTar))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ComposicaoHE_PDTar)
            Else
                Me.ComposicaoHE_PDTar = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' An empty string clears the date to null. Any other text is converted by SetDateTimeAsString
    ''' before it reaches the DateTime setter.
    ''' </summary>
    Public Overridable Property s_DataCad_PDTar() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_PDTar) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_PDTar, ColumnNames.DataCad_PDTar))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_PDTar)
            Else
                Me.DataCad_PDTar = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Even for this string column, both String.Empty and Nothing store null, so an empty text
    ''' value is never written through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_PDTar() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_PDTar) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_PDTar, ColumnNames.UsrCad_PDTar))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_PDTar)
            Else
                Me.UsrCad_PDTar = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this table for the entity's Query. Reading a property of this
    ''' class caches the WhereParameter taken from TearOff, so reading Where.CodPesSind_PDTar twice
    ''' registers one condition and returns the same object. Reading TearOff.CodPesSind_PDTar
    ''' directly registers a new condition on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. WhereClauseReset leaves it in
        ''' place because it holds only the back reference to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPesSind_PDTar() As WhereParameter
                Get
                    ' Each read builds a new Equal condition bound to a fresh parameter from
                    ' Parameters and adds it to the Query under QuerySource. The registration
                    ' happens inside the getter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesSind_PDTar, Parameters.CodPesSind_PDTar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property CodProvDesc_PDTar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_PDTar, Parameters.CodProvDesc_PDTar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property ComposicaoTarefa_PDTar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ComposicaoTarefa_PDTar, Parameters.ComposicaoTarefa_PDTar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property ComposicaoHE_PDTar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ComposicaoHE_PDTar, Parameters.ComposicaoHE_PDTar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property DataCad_PDTar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_PDTar, Parameters.DataCad_PDTar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property UsrCad_PDTar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_PDTar, Parameters.UsrCad_PDTar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Only the first read after construction or after WhereClauseReset goes through TearOff,
        ''' and so only that read adds a condition.
        ''' </summary>
        Public ReadOnly Property CodPesSind_PDTar() As WhereParameter 
            Get
                If _CodPesSind_PDTar_W Is Nothing Then
                    _CodPesSind_PDTar_W = TearOff.CodPesSind_PDTar
                End If
                Return _CodPesSind_PDTar_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDTar() As WhereParameter 
            Get
                If _CodProvDesc_PDTar_W Is Nothing Then
                    _CodProvDesc_PDTar_W = TearOff.CodProvDesc_PDTar
                End If
                Return _CodProvDesc_PDTar_W
            End Get
        End Property

        Public ReadOnly Property ComposicaoTarefa_PDTar() As WhereParameter 
            Get
                If _ComposicaoTarefa_PDTar_W Is Nothing Then
                    _ComposicaoTarefa_PDTar_W = TearOff.ComposicaoTarefa_PDTar
                End If
                Return _ComposicaoTarefa_PDTar_W
            End Get
        End Property

        Public ReadOnly Property ComposicaoHE_PDTar() As WhereParameter 
            Get
                If _ComposicaoHE_PDTar_W Is Nothing Then
                    _ComposicaoHE_PDTar_W = TearOff.ComposicaoHE_PDTar
                End If
                Return _ComposicaoHE_PDTar_W
            End Get
        End Property

        Public ReadOnly Property DataCad_PDTar() As WhereParameter 
            Get
                If _DataCad_PDTar_W Is Nothing Then
                    _DataCad_PDTar_W = TearOff.DataCad_PDTar
                End If
                Return _DataCad_PDTar_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDTar() As WhereParameter 
            Get
                If _UsrCad_PDTar_W Is Nothing Then
                    _UsrCad_PDTar_W = TearOff.UsrCad_PDTar
                End If
                Return _UsrCad_PDTar_W
            End Get
        End Property

        Private _CodPesSind_PDTar_W As WhereParameter = Nothing
        Private _CodProvDesc_PDTar_W As WhereParameter = Nothing
        Private _ComposicaoTarefa_PDTar_W As WhereParameter = Nothing
        Private _ComposicaoHE_PDTar_W As WhereParameter = Nothing
        Private _DataCad_PDTar_W As WhereParameter = Nothing
        Private _UsrCad_PDTar_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and then asks the Query to flush its where parameters. Both
        ''' steps are needed. Without clearing the caches, the properties would keep returning
        ''' conditions the Query had dropped. Without the flush, the Query would keep conditions
        ''' that the caches no longer track.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodPesSind_PDTar_W = Nothing
            _CodProvDesc_PDTar_W = Nothing
            _ComposicaoTarefa_PDTar_W = Nothing
            _ComposicaoHE_PDTar_W = Nothing
            _DataCad_PDTar_W = Nothing
            _UsrCad_PDTar_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' One WhereClause per entity, made on first read. Its conditions are added to this entity's
    ''' Query, not stored on the clause itself.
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
    ''' Follows the WhereClause pattern for aggregate parameters. Each TearOff read adds a new
    ''' AggregateParameter to the Query, and the properties below cache one per column. Unlike the
    ''' where conditions, no operand is given and no query source is passed when registering.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first use. AggregateClauseReset leaves it in place.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
                    
                Public ReadOnly Property CodPesSind_PDTar() As AggregateParameter
                    Get
                        ' Registration happens in the getter, so each direct TearOff read adds one
                        ' more aggregate parameter to the Query.
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesSind_PDTar, Parameters.CodPesSind_PDTar)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property
                
                Public ReadOnly Property CodProvDesc_PDTar() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_PDTar, Parameters.CodProvDesc_PDTar)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property
                
                Public ReadOnly Property ComposicaoTarefa_PDTar() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComposicaoTarefa_PDTar, Parameters.ComposicaoTarefa_PDTar)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property
                
                Public ReadOnly Property ComposicaoHE_PDTar() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComposicaoHE_PDTar, Parameters.ComposicaoHE_PDTar)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property
                
                Public ReadOnly Property DataCad_PDTar() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_PDTar, Parameters.DataCad_PDTar)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property
                
                Public ReadOnly Property UsrCad_PDTar() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_PDTar, Parameters.UsrCad_PDTar)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property
                

            private _clause as AggregateClause
        End Class


        ''' <summary>
        ''' Only the first read after construction or after AggregateClauseReset adds a parameter.
        ''' Later reads return the cached one.
        ''' </summary>
        Public ReadOnly Property CodPesSind_PDTar() As AggregateParameter 
            Get
                If _CodPesSind_PDTar_W is Nothing Then
                    _CodPesSind_PDTar_W = TearOff.CodPesSind_PDTar
                End If
                Return _CodPesSind_PDTar_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDTar() As AggregateParameter 
            Get
                If _CodProvDesc_PDTar_W is Nothing Then
                    _CodProvDesc_PDTar_W = TearOff.CodProvDesc_PDTar
                End If
                Return _CodProvDesc_PDTar_W
            End Get
        End Property

        Public ReadOnly Property ComposicaoTarefa_PDTar() As AggregateParameter 
            Get
                If _ComposicaoTarefa_PDTar_W is Nothing Then
                    _ComposicaoTarefa_PDTar_W = TearOff.ComposicaoTarefa_PDTar
                End If
                Return _ComposicaoTarefa_PDTar_W
            End Get
        End Property

        Public ReadOnly Property ComposicaoHE_PDTar() As AggregateParameter 
            Get
                If _ComposicaoHE_PDTar_W is Nothing Then
                    _ComposicaoHE_PDTar_W = TearOff.ComposicaoHE_PDTar
                End If
                Return _ComposicaoHE_PDTar_W
            End Get
        End Property

        Public ReadOnly Property DataCad_PDTar() As AggregateParameter 
            Get
                If _DataCad_PDTar_W is Nothing Then
                    _DataCad_PDTar_W = TearOff.DataCad_PDTar
                End If
                Return _DataCad_PDTar_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDTar() As AggregateParameter 
            Get
                If _UsrCad_PDTar_W is Nothing Then
                    _UsrCad_PDTar_W = TearOff.UsrCad_PDTar
                End If
                Return _UsrCad_PDTar_W
            End Get
        End Property

        Private _CodPesSind_PDTar_W As AggregateParameter = Nothing
        Private _CodProvDesc_PDTar_W As AggregateParameter = Nothing
        Private _ComposicaoTarefa_PDTar_W As AggregateParameter = Nothing
        Private _ComposicaoHE_PDTar_W As AggregateParameter = Nothing
        Private _DataCad_PDTar_W As AggregateParameter = Nothing
        Private _UsrCad_PDTar_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches before flushing the Query's aggregate parameters, so the next property
        ''' read registers a new parameter instead of returning a dropped one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodPesSind_PDTar_W = Nothing
        _CodProvDesc_PDTar_W = Nothing
        _ComposicaoTarefa_PDTar_W = Nothing
        _ComposicaoHE_PDTar_W = Nothing
        _DataCad_PDTar_W = Nothing
        _UsrCad_PDTar_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first read and bound to this entity.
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

	''' <summary>
	''' Builds a positional INSERT from the six parameters that CreateParameters appends. For each
	''' parameter the "@" is stripped to get the column name and a "?" is added, giving
	''' "[CodPesSind_PDTar],[CodProvDesc_PDTar],...,[UsrCad_PDTar]" and "?,?,?,?,?,?". ToString(0,
	''' Length - 1) then drops the trailing comma. The placeholders bind by position, and one loop
	''' builds both lists, so columns and values stay aligned.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		Dim strCamposColuna As System.Text.StringBuilder = New System.Text.StringBuilder(), strValores As System.Text.StringBuilder = New System.Text.StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' CreateParameters always appends six parameters, so this loop never runs empty and Length
		' - 1 is never negative below.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			strCamposColuna.Append("[")
			strCamposColuna.Append(param.Name.Replace("@", ""))
			strCamposColuna.Append("],")
			
			strValores.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCamposColuna.ToString(0, strCamposColuna.Length - 1), strValores.ToString(0, strValores.Length - 1))
		
		Return cmd
	End Function
	
	''' <summary>
	''' Appends the six parameters and lets GetSQLUpdate build the text from that collection, so the
	''' order set by CreateParameters is the order the base class receives.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function

	''' <summary>
	''' Only the two key parameters are appended, in key order. The command text starts with their
	''' declarations and then continues with the DELETE and the base class's primary key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim _sql as New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodPesSind_PDTar)
		cmd.Parameters.Append(Parameters.CodProvDesc_PDTar)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)	

        cmd.CommandText &= ("DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey())
		
		Return cmd
	End Function

#Region "Insert, Update, Delete Methods"

    ''' <summary>
    ''' Appends all six column parameters in one fixed order shared by insert and update. A new
    ''' column needs a factory in Parameters and a line here, and GetInsertCommand then includes it
    ''' with no other change.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
		cmd.Parameters.Append(Parameters.CodPesSind_PDTar)
		cmd.Parameters.Append(Parameters.CodProvDesc_PDTar)
		cmd.Parameters.Append(Parameters.ComposicaoTarefa_PDTar)
		cmd.Parameters.Append(Parameters.ComposicaoHE_PDTar)
		cmd.Parameters.Append(Parameters.DataCad_PDTar)
		cmd.Parameters.Append(Parameters.UsrCad_PDTar)

    End Sub
   
    ''' <summary>
    ''' Key columns, in the same order as the parameters of LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()
        Return New String(){ColumnNames.CodPesSind_PDTar, ColumnNames.CodProvDesc_PDTar}
    End Function
#End Region

#Region "Navegaçao"

    ''' <summary>
    ''' Positions the cursor by zero-based index from a fresh Rewind. An Index of 3 makes three
    ''' MoveNext calls and lands on the fourth row. An Index of RowCount or more moves
    ''' RowCount - 1 times, to the last row. An Index of zero or less stays on the first row.
    ''' </summary>
    Public Shadows Sub Item(ByVal Index As Integer)

        ' This branch also covers an empty set. With RowCount 0, any Index of 0 or more lands
        ' here, and the loop from 0 To -2 runs no times, so only the Rewind happens.
        If (Index >= Me.RowCount) Then

            Me.Rewind()

            For i As Integer = 0 To Me.RowCount -2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' The loop from 0 To Index - 1 runs Index times. Index is between 1 and RowCount - 1
            ' in this branch, so the cursor never passes the last row.
            For jIndex As Integer = 0 To Index -1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Query Logic"

    ''' <summary>
    ''' Created once and registered with Query.SetJoins on that first read only. Later reads return
    ''' the same proxy, so joins added through it reach the Query.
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
	''' Wraps one JoinParameter supplied by JoinsProxy. Conditions live in that parameter's
	''' JoinConditions and are looked up by column name, so the per-column caches here are only a
	''' shortcut. Each JoinsProxy lookup creates a new JoinClause, yet reading a column through any
	''' wrapper of the same JoinParameter finds the condition already stored there.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffJoinParameter
            

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
                Public ReadOnly Property CodPesSind_PDTar() As JoinCondition
                    Get
                        ' Returns the condition already stored for this column, so repeated reads,
                        ' even through different wrappers, don't add a second one.
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesSind_PDTar) Then
                            Return Me._clause.JoinConditions(ColumnNames.CodPesSind_PDTar)
                        End If

                        ' The last argument is the literal table name rather than QuerySource, so
                        ' it stays "ProvDescTarefa" even if QuerySource is changed.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPesSind_PDTar, Parameters.CodPesSind_PDTar, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescTarefa")
                        Me._clause.AddJoinCondition(where)

                        return where

                    End Get
                End Property
                
                Public ReadOnly Property CodProvDesc_PDTar() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_PDTar) Then
                            Return Me._clause.JoinConditions(ColumnNames.CodProvDesc_PDTar)
                        End If

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodProvDesc_PDTar, Parameters.CodProvDesc_PDTar, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescTarefa")
                        Me._clause.AddJoinCondition(where)

                        return where

                    End Get
                End Property
                
                Public ReadOnly Property ComposicaoTarefa_PDTar() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.ComposicaoTarefa_PDTar) Then
                            Return Me._clause.JoinConditions(ColumnNames.ComposicaoTarefa_PDTar)
                        End If

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.ComposicaoTarefa_PDTar, Parameters.ComposicaoTarefa_PDTar, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescTarefa")
                        Me._clause.AddJoinCondition(where)

                        return where

                    End Get
                End Property
                
                Public ReadOnly Property ComposicaoHE_PDTar() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.ComposicaoHE_PDTar) Then
                            Return Me._clause.JoinConditions(ColumnNames.ComposicaoHE_PDTar)
                        End If

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.ComposicaoHE_PDTar, Parameters.ComposicaoHE_PDTar, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescTarefa")
                        Me._clause.AddJoinCondition(where)

                        return where

                    End Get
                End Property
                
                Public ReadOnly Property DataCad_PDTar() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_PDTar) Then
                            Return Me._clause.JoinConditions(ColumnNames.DataCad_PDTar)
                        End If

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_PDTar, Parameters.DataCad_PDTar, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescTarefa")
                        Me._clause.AddJoinCondition(where)

                        return where

                    End Get
                End Property
                
                Public ReadOnly Property UsrCad_PDTar() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_PDTar) Then
                            Return Me._clause.JoinConditions(ColumnNames.UsrCad_PDTar)
                        End If

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_PDTar, Parameters.UsrCad_PDTar, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescTarefa")
                        Me._clause.AddJoinCondition(where)

                        return where

                    End Get
                End Property
                

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Result columns are kept on the JoinParameter, so they are shared by all wrappers of it.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared JoinConditions first and then the local caches. Both steps are
        ''' needed, because otherwise a cached condition would still be returned after it left the
        ''' JoinParameter. Other wrappers of the same JoinParameter keep their own caches.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodPesSind_PDTar_J = Nothing
            _CodProvDesc_PDTar_J = Nothing
            _ComposicaoTarefa_PDTar_J = Nothing
            _ComposicaoHE_PDTar_J = Nothing
            _DataCad_PDTar_J = Nothing
            _UsrCad_PDTar_J = Nothing
        End Sub


        ''' <param name="FromJoinClause">For Not on the Base table, pass the join clause to make the join from. If ORM Logic is used, the property on the JoinClause will be the construct function the joined table</param>
        ''' <param name="ColumnParameter">Column Name on the JoinedTable</param>
        ''' <param name="Operand">Comparison Operator</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim where As JoinCondition
            Dim strBaseColumnName As String

            ' With no FromJoinClause, the key is the bare column name, so "@CodPesSind_PDTar"
            ' gives "CodPesSind_PDTar". With a FromJoinClause whose JoinedAlias is "T1", the key
            ' becomes "[T1].[CodPesSind_PDTar]". The same column joined from two aliases therefore
            ' yields two separate conditions.
            If FromJoinClause Is Nothing Then
                strBaseColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                strBaseColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under the same key is returned unchanged, so the Operand of a
            ' later call is ignored for that key.
            If _joinparameter.JoinConditions.ContainsKey(strBaseColumnName) Then
                where = _joinparameter.JoinConditions.Item(strBaseColumnName)
            Else
                ' Unlike the TearOff conditions, Nothing is passed as the last argument instead of
                ' a table name.
                where = New JoinCondition(strBaseColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If

            Return where

        End Function

        ''' <summary>
        ''' Caches the TearOff condition per wrapper. ClearJoinConditions resets the cache.
        ''' </summary>
        Public ReadOnly Property CodPesSind_PDTar() As JoinCondition
            Get
                If _CodPesSind_PDTar_J Is Nothing Then
                    _CodPesSind_PDTar_J = TearOff.CodPesSind_PDTar
                End If
                Return _CodPesSind_PDTar_J
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDTar() As JoinCondition
            Get
                If _CodProvDesc_PDTar_J Is Nothing Then
                    _CodProvDesc_PDTar_J = TearOff.CodProvDesc_PDTar
                End If
                Return _CodProvDesc_PDTar_J
            End Get
        End Property

        Public ReadOnly Property ComposicaoTarefa_PDTar() As JoinCondition
            Get
                If _ComposicaoTarefa_PDTar_J Is Nothing Then
                    _ComposicaoTarefa_PDTar_J = TearOff.ComposicaoTarefa_PDTar
                End If
                Return _ComposicaoTarefa_PDTar_J
            End Get
        End Property

        Public ReadOnly Property ComposicaoHE_PDTar() As JoinCondition
            Get
                If _ComposicaoHE_PDTar_J Is Nothing Then
                    _ComposicaoHE_PDTar_J = TearOff.ComposicaoHE_PDTar
                End If
                Return _ComposicaoHE_PDTar_J
            End Get
        End Property

        Public ReadOnly Property DataCad_PDTar() As JoinCondition
            Get
                If _DataCad_PDTar_J Is Nothing Then
                    _DataCad_PDTar_J = TearOff.DataCad_PDTar
                End If
                Return _DataCad_PDTar_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDTar() As JoinCondition
            Get
                If _UsrCad_PDTar_J Is Nothing Then
                    _UsrCad_PDTar_J = TearOff.UsrCad_PDTar
                End If
                Return _UsrCad_PDTar_J
            End Get
        End Property

        Private _CodPesSind_PDTar_J As JoinCondition = Nothing
        Private _CodProvDesc_PDTar_J As JoinCondition = Nothing
        Private _ComposicaoTarefa_PDTar_J As JoinCondition = Nothing
        Private _ComposicaoHE_PDTar_J As JoinCondition = Nothing
        Private _DataCad_PDTar_J As JoinCondition = Nothing
        Private _UsrCad_PDTar_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Adds a typed indexer over the joins list. An alias that is present gets a new JoinClause
    ''' around its JoinParameter on every call. An unknown alias gives Nothing, so callers must
    ''' check the result before reading conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
        
    End Class


    Private _joins As JoinsProxy = Nothing
#End Region	

    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. It runs only the
    ''' not-null checks, and the bare Throw rethrows the original exception with its stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProvDescTarefaInfo As ProvDescTarefaInfo)
        Try
            Me.ValidaDadosNotNull(objProvDescTarefaInfo)
        Catch oEx As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPesSind_PDTar As System.Int32, ByVal CodProvDesc_PDTar As System.Int16)

    End Sub

    ''' <summary>
    ''' Collects the names of missing required attributes into one comma-terminated list, so the
    ''' caller sees every failing field at once. If both are missing, the list is
    ''' "DataCad_PDTar,UsrCad_PDTar,". UsrCad_PDTar counts as missing only when it is Nothing, so an
    ''' empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProvDescTarefaInfo As ProvDescTarefaInfo)
        Dim strListaAtributos As String = ""

        Try

            If objProvDescTarefaInfo.DataCad_PDTar = "#12:00:00 AM#" Then strListaAtributos &= "DataCad_PDTar,"

            If objProvDescTarefaInfo.UsrCad_PDTar Is Nothing Then strListaAtributos &= "UsrCad_PDTar,"

            If strListaAtributos <> "" Then
                ' The first argument is an empty string, and the list, with its trailing comma,
                ' goes as the second.
                Throw New ExceptionValoresInvalidos("", strListaAtributos)
            End If

        Catch oEx As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Adds or overwrites a row in the loaded set, matched on the two key fields. Validation runs
    ''' first, so an invalid Info throws before the cursor or rows change. With rows loaded,
    ''' FindByPrimaryKey moves the cursor. EOF means no match, so a new row is added. Otherwise the
    ''' matched row becomes the target. All six fields are then copied into whichever row is
    ''' current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProvDescTarefaInfo As ProvDescTarefaInfo)
        Try
            Me.ValidaDados(objProvDescTarefaInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objProvDescTarefaInfo)

                If (Me.DefaultView.EOF)	 Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

            Me.CodPesSind_PDTar = objProvDescTarefaInfo.CodPesSind_PDTar

            Me.CodProvDesc_PDTar = objProvDescTarefaInfo.CodProvDesc_PDTar

            Me.ComposicaoTarefa_PDTar = objProvDescTarefaInfo.ComposicaoTarefa_PDTar

            Me.ComposicaoHE_PDTar = objProvDescTarefaInfo.ComposicaoHE_PDTar

            Me.DataCad_PDTar = objProvDescTarefaInfo.DataCad_PDTar

            Me.UsrCad_PDTar = objProvDescTarefaInfo.UsrCad_PDTar

        Catch oEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the Info to the base Insert. On failure ExceptionValoresInvalidos
    ''' propagates and the base is not called.
    ''' </summary>
    Public Sub Insert(ByVal objProvDescTarefaInfo As ProvDescTarefaInfo)
        Try
            Me.ValidaDados(objProvDescTarefaInfo)
            MyBase.Insert(objProvDescTarefaInfo)
        Catch oEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter. A failing check stops the call before the
    ''' base class sees the Info.
    ''' </summary>
    Public Sub Alter(ByVal objProvDescTarefaInfo As ProvDescTarefaInfo)
        Try
            Me.ValidaDados(objProvDescTarefaInfo)
            MyBase.Alter(objProvDescTarefaInfo)
        Catch oEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info that holds only the two key fields and passes it to the Info overload of
    ''' Delete. The other fields keep the defaults of a new ProvDescTarefaInfo.
    ''' </summary>
    Public Sub Delete(ByVal CodPesSind_PDTar As System.Int32, ByVal CodProvDesc_PDTar As System.Int16)
        Try
            Me.ValidaDELETE(CodPesSind_PDTar, CodProvDesc_PDTar)
            Dim objProvDescTarefaInfo As New ProvDescTarefaInfo
            objProvDescTarefaInfo.CodPesSind_PDTar = CodPesSind_PDTar

            objProvDescTarefaInfo.CodProvDesc_PDTar = CodProvDesc_PDTar
            Me.Delete(objProvDescTarefaInfo)
        Catch oEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from the loaded set so the
    ''' view matches. Position and filter are stored before FindByPrimaryKey moves the cursor and
    ''' restored afterwards, so the caller's current row and filter come back. If no loaded row
    ''' matches, EOF skips the local delete. The delete and AcceptChanges calls affect only the
    ''' current row.
    ''' </summary>
    Public Sub Delete(ByVal objProvDescTarefaInfo As ProvDescTarefaInfo)
        Dim objProvDescTarefa As New ProvDescTarefa
        Try
            Me.ValidaDELETE(objProvDescTarefaInfo.CodPesSind_PDTar, objProvDescTarefaInfo.CodProvDesc_PDTar)
            MyBase.Delete(objProvDescTarefaInfo)
			' With nothing loaded there is no local row to remove, and position and filter are not
			' touched.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
                Dim objProvDescTarefaOBJ As New ProvDescTarefaInfo

                objProvDescTarefaOBJ.CodPesSind_PDTar = objProvDescTarefaInfo.CodPesSind_PDTar
                objProvDescTarefaOBJ.CodProvDesc_PDTar = objProvDescTarefaInfo.CodProvDesc_PDTar
				Me.FindByPrimaryKey(objProvDescTarefaOBJ)

                If (Not Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
        Catch oEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A new object is always returned. When the view is at BOF or EOF, it keeps its default field
    ''' values.
    ''' </summary>
    Public Function GetInfoData() As ProvDescTarefaInfo
        Dim objProvDescTarefaInfo As New ProvDescTarefaInfo
        ' Both checks are needed because the typed getters read the current row, and there is no
        ' current row at BOF or EOF. Position the cursor first, for example with Item.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objProvDescTarefaInfo.CodPesSind_PDTar = Me.CodPesSind_PDTar
            objProvDescTarefaInfo.CodProvDesc_PDTar = Me.CodProvDesc_PDTar
            objProvDescTarefaInfo.ComposicaoTarefa_PDTar = Me.ComposicaoTarefa_PDTar
            objProvDescTarefaInfo.ComposicaoHE_PDTar = Me.ComposicaoHE_PDTar
            objProvDescTarefaInfo.DataCad_PDTar = Me.DataCad_PDTar
            objProvDescTarefaInfo.UsrCad_PDTar = Me.UsrCad_PDTar
        End If
        Return objProvDescTarefaInfo
    End Function
End Class
