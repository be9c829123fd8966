' Describes twelve columns of one entity to the query layer, and wraps that layer in typed
' builders for filters, aggregates and joins. Parameters creates an ADODB parameter for each
' column, and ColumnNames holds the matching names; each builder pairs one of each. WhereClause
' and AggregateClause register what they build on the owning BusinessEntity's Query and cache it,
' so the cached fields and the Query's lists must be reset together. JoinClause instead works on
' one JoinParameter and reuses conditions it finds by key in that JoinParameter's JoinConditions.
' JoinsProxy hands out a new JoinClause on every alias lookup.
#Region "Referencias"
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
#End Region

#Region "NotaFiscalEntEletInfo"
#End Region

Partial Public Class _NotaFiscalEntElet


#Region "Parameters"

    ''' <summary>
    ''' Builds the ADODB parameter for each column. Every read calls CriaADODBAParameter again and
    ''' nothing is cached in this class. Each name is "@" plus the column name, which
    ''' GetInsertCommand relies on. Size is 0 for the fixed-width numeric types; for text columns it
    ''' is the column length.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
		
        ''' <summary>
        ''' The where, aggregate and join TearOffs in this file all read this property. Changing its
        ''' type or size here changes how all three bind Empresa_nfee.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_nfee() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Int16 property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfee", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
		
        ''' <summary>
        ''' Int holds -2147483648 to 2147483647, the same range as Int32, so any NumNfe_nfee value
        ''' binds without narrowing.
        ''' </summary>
        Public Shared ReadOnly Property NumNfe_nfee() As UAUADODB.Parameter
            Get
                ' Int, matching the Int32 property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfee", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
		
        ''' <summary>
        ''' VarChar holds non-Unicode text. The three NText columns below, ObsNFe_nfee,
        ''' ArquivoXML_nfee and ArquivoCanceladoXML_nfee, hold Unicode.
        ''' </summary>
        Public Shared ReadOnly Property ObsCancelamentoNFe_nfee() As UAUADODB.Parameter
            Get
                ' At most 255 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@ObsCancelamentoNFe_nfee", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property
		
        Public Shared ReadOnly Property NaturezaOperacaoNFe_nfee() As UAUADODB.Parameter
            Get
                ' At most 60 characters. This is the one column ValidaDadosNotNull requires.
                Return UAUADODBUtil.CriaADODBAParameter("@NaturezaOperacaoNFe_nfee", System.Data.SqlDbType.VarChar, 60)
            End Get
        End Property
		
        Public Shared ReadOnly Property ObsNFe_nfee() As UAUADODB.Parameter
            Get
                ' 1073741823 is 2^30 - 1, the largest character count an NText value can hold in
                ' SQL Server.
                Return UAUADODBUtil.CriaADODBAParameter("@ObsNFe_nfee", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property
		
        ''' <summary>
        ''' Situacao_nfee, CRT_nfee and NumSeqCancelamentoNFe_nfee have the same TinyInt shape. A
        ''' value of 256 does not fit in one byte, so it cannot be carried by any of them.
        ''' </summary>
        Public Shared ReadOnly Property Situacao_nfee() As UAUADODB.Parameter
            Get
                ' TinyInt, so 0 to 255, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@Situacao_nfee", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
		
        ''' <summary>
        ''' Protocolo_nfee and ProtocoloCancelamento_nfee both use VarChar 20. If one length
        ''' changes, check whether the other must change with it.
        ''' </summary>
        Public Shared ReadOnly Property Protocolo_nfee() As UAUADODB.Parameter
            Get
                ' At most 20 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Protocolo_nfee", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
		
        Public Shared ReadOnly Property CRT_nfee() As UAUADODB.Parameter
            Get
                ' TinyInt, so 0 to 255, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@CRT_nfee", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property ArquivoXML_nfee() As UAUADODB.Parameter
            Get
                ' NText with the same 2^30 - 1 limit as ObsNFe_nfee.
                Return UAUADODBUtil.CriaADODBAParameter("@ArquivoXML_nfee", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property
		
        Public Shared ReadOnly Property ProtocoloCancelamento_nfee() As UAUADODB.Parameter
            Get
                ' At most 20 characters, the same length as Protocolo_nfee.
                Return UAUADODBUtil.CriaADODBAParameter("@ProtocoloCancelamento_nfee", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
		
        Public Shared ReadOnly Property ArquivoCanceladoXML_nfee() As UAUADODB.Parameter
            Get
                ' NText with the same 2^30 - 1 limit as ArquivoXML_nfee.
                Return UAUADODBUtil.CriaADODBAParameter("@ArquivoCanceladoXML_nfee", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property
		
        Public Shared ReadOnly Property NumSeqCancelamentoNFe_nfee() As UAUADODB.Parameter
            Get
                ' TinyInt, so 0 to 255, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeqCancelamentoNFe_nfee", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
		
    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants for .NET callers. COM callers use ColumnNamesCOM instead, because
    ''' this class is marked ComVisible(False). Each value must equal the matching parameter name in
    ''' Parameters without "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' TearOffJoinParameter repeats these strings as literals in its ContainsKey checks.
        ''' Renaming a constant here without renaming the matching literal there breaks that lookup,
        ''' and each read would then add a new join condition.
        ''' </summary>
        Public Const Empresa_nfee As String = "Empresa_nfee"
        Public Const NumNfe_nfee As String = "NumNfe_nfee"
        Public Const ObsCancelamentoNFe_nfee As String = "ObsCancelamentoNFe_nfee"
        Public Const NaturezaOperacaoNFe_nfee As String = "NaturezaOperacaoNFe_nfee"
        ''' <summary>
        ''' A where, aggregate or join builder for ObsNFe_nfee pairs this name with the NText
        ''' parameter of size 1073741823.
        ''' </summary>
        Public Const ObsNFe_nfee As String = "ObsNFe_nfee"
        Public Const Situacao_nfee As String = "Situacao_nfee"
        Public Const Protocolo_nfee As String = "Protocolo_nfee"
        Public Const CRT_nfee As String = "CRT_nfee"
        Public Const ArquivoXML_nfee As String = "ArquivoXML_nfee"
        Public Const ProtocoloCancelamento_nfee As String = "ProtocoloCancelamento_nfee"
        Public Const ArquivoCanceladoXML_nfee As String = "ArquivoCanceladoXML_nfee"
        Public Const NumSeqCancelamentoNFe_nfee As String = "NumSeqCancelamentoNFe_nfee"

    End Class
#End Region

#Region "WhereClause"
	
    ''' <summary>
    ''' Adds filters to this entity's Query. Every condition is created with Operand.Equal.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property read here creates a new WhereParameter and adds it to the Query. Reading
        ''' the same property twice adds the condition twice. The cached properties of WhereClause
        ''' give one condition per column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The TearOff keeps the clause, not the entity. On every read it reaches the Query
            ''' through _clause._entity, so it always works on the entity the clause was built with.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The operand is fixed to Equal. No property in this TearOff accepts another operand,
            ''' so each condition it registers is an equality.
            ''' </summary>
            Public ReadOnly Property Empresa_nfee() As WhereParameter
                Get
                    ' The column name and the parameter here belong to the same column. Pairing a
                    ' name with another column's parameter would bind the wrong type and size.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfee, Parameters.Empresa_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registered under this entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property NumNfe_nfee() As WhereParameter
                Get
                    ' Reading this in a loop adds one condition per pass. Read
                    ' WhereClause.NumNfe_nfee instead to get a single cached condition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_nfee, Parameters.NumNfe_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property ObsCancelamentoNFe_nfee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsCancelamentoNFe_nfee, Parameters.ObsCancelamentoNFe_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property NaturezaOperacaoNFe_nfee() As WhereParameter
                Get
                    ' The condition carries the VarChar 60 parameter, so the value compared
                    ' against NaturezaOperacaoNFe_nfee is bound as non-Unicode text of that
                    ' length.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaOperacaoNFe_nfee, Parameters.NaturezaOperacaoNFe_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property ObsNFe_nfee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsNFe_nfee, Parameters.ObsNFe_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property Situacao_nfee() As WhereParameter
                Get
                    ' The condition is built with the TinyInt parameter, so the value compared
                    ' against Situacao_nfee is bound as a single byte, 0 to 255.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Situacao_nfee, Parameters.Situacao_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property Protocolo_nfee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Protocolo_nfee, Parameters.Protocolo_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property CRT_nfee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CRT_nfee, Parameters.CRT_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property ArquivoXML_nfee() As WhereParameter
                Get
                    ' The parameter here is NText with size 1073741823, the same definition used
                    ' wherever ArquivoXML_nfee is bound in this file.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoXML_nfee, Parameters.ArquivoXML_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property ProtocoloCancelamento_nfee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProtocoloCancelamento_nfee, Parameters.ProtocoloCancelamento_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property ArquivoCanceladoXML_nfee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoCanceladoXML_nfee, Parameters.ArquivoCanceladoXML_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property NumSeqCancelamentoNFe_nfee() As WhereParameter
                Get
                    ' This is the last of the twelve TearOff properties. All of them follow the
                    ' same three steps: build the condition, register it on the entity's Query,
                    ' and return it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeqCancelamentoNFe_nfee, Parameters.NumSeqCancelamentoNFe_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            ''' <summary>
            ''' Set once by the constructor and never reassigned, so every property of one TearOff
            ''' works on the same clause and therefore the same entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Created on first use and kept for the life of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The TearOff is created on first read and then reused. Its only state is the
                ' clause reference, so reusing it just avoids a new object on each read.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    #Region "nfee.Empresa_nfee"
        ''' <summary>
        ''' The first read creates and registers the condition. Later reads return the same object
        ''' until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_nfee() As WhereParameter 
            Get
                ' Nothing means no condition has been registered for this column since
                ' construction or the last WhereClauseReset. Only in that case is the TearOff
                ' called, so only then is a condition added to the Query.
                If _Empresa_nfee_W Is Nothing Then
                    _Empresa_nfee_W = TearOff.Empresa_nfee
                End If
                ' Example: reading Empresa_nfee twice registers one condition. The first read
                ' fills _Empresa_nfee_W through the TearOff, and the second read returns that
                ' field without touching the Query.
                Return _Empresa_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.NumNfe_nfee"
        Public ReadOnly Property NumNfe_nfee() As WhereParameter 
            Get
                ' Same cache test as Empresa_nfee. A NumNfe_nfee condition added through
                ' TearOff.NumNfe_nfee directly is not stored here, so reading this property still
                ' adds a second one.
                If _NumNfe_nfee_W Is Nothing Then
                    _NumNfe_nfee_W = TearOff.NumNfe_nfee
                End If
                Return _NumNfe_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.ObsCancelamentoNFe_nfee"
        Public ReadOnly Property ObsCancelamentoNFe_nfee() As WhereParameter 
            Get
                If _ObsCancelamentoNFe_nfee_W Is Nothing Then
                    _ObsCancelamentoNFe_nfee_W = TearOff.ObsCancelamentoNFe_nfee
                End If
                Return _ObsCancelamentoNFe_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.NaturezaOperacaoNFe_nfee"
        Public ReadOnly Property NaturezaOperacaoNFe_nfee() As WhereParameter 
            Get
                ' The cached condition uses the VarChar 60 parameter. Once cached, the same object
                ' comes back until WhereClauseReset clears the field.
                If _NaturezaOperacaoNFe_nfee_W Is Nothing Then
                    _NaturezaOperacaoNFe_nfee_W = TearOff.NaturezaOperacaoNFe_nfee
                End If
                Return _NaturezaOperacaoNFe_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.ObsNFe_nfee"
        Public ReadOnly Property ObsNFe_nfee() As WhereParameter 
            Get
                If _ObsNFe_nfee_W Is Nothing Then
                    _ObsNFe_nfee_W = TearOff.ObsNFe_nfee
                End If
                Return _ObsNFe_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.Situacao_nfee"
        Public ReadOnly Property Situacao_nfee() As WhereParameter 
            Get
                If _Situacao_nfee_W Is Nothing Then
                    _Situacao_nfee_W = TearOff.Situacao_nfee
                End If
                Return _Situacao_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.Protocolo_nfee"
        Public ReadOnly Property Protocolo_nfee() As WhereParameter 
            Get
                ' Protocolo_nfee is cached independently of ProtocoloCancelamento_nfee, even
                ' though both use a VarChar 20 parameter. Each column has its own field.
                If _Protocolo_nfee_W Is Nothing Then
                    _Protocolo_nfee_W = TearOff.Protocolo_nfee
                End If
                Return _Protocolo_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.CRT_nfee"
        Public ReadOnly Property CRT_nfee() As WhereParameter 
            Get
                If _CRT_nfee_W Is Nothing Then
                    _CRT_nfee_W = TearOff.CRT_nfee
                End If
                Return _CRT_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.ArquivoXML_nfee"
        Public ReadOnly Property ArquivoXML_nfee() As WhereParameter 
            Get
                If _ArquivoXML_nfee_W Is Nothing Then
                    _ArquivoXML_nfee_W = TearOff.ArquivoXML_nfee
                End If
                Return _ArquivoXML_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.ProtocoloCancelamento_nfee"
        Public ReadOnly Property ProtocoloCancelamento_nfee() As WhereParameter 
            Get
                If _ProtocoloCancelamento_nfee_W Is Nothing Then
                    _ProtocoloCancelamento_nfee_W = TearOff.ProtocoloCancelamento_nfee
                End If
                Return _ProtocoloCancelamento_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.ArquivoCanceladoXML_nfee"
        Public ReadOnly Property ArquivoCanceladoXML_nfee() As WhereParameter 
            Get
                ' Reads of ArquivoCanceladoXML_nfee and ArquivoXML_nfee fill different fields, so
                ' filtering on both adds two conditions to the Query.
                If _ArquivoCanceladoXML_nfee_W Is Nothing Then
                    _ArquivoCanceladoXML_nfee_W = TearOff.ArquivoCanceladoXML_nfee
                End If
                Return _ArquivoCanceladoXML_nfee_W
            End Get
        End Property
    #End Region	

    #Region "nfee.NumSeqCancelamentoNFe_nfee"
        Public ReadOnly Property NumSeqCancelamentoNFe_nfee() As WhereParameter 
            Get
                ' Like the other eleven properties, the first read after a reset registers a fresh
                ' condition, and later reads return that same one.
                If _NumSeqCancelamentoNFe_nfee_W Is Nothing Then
                    _NumSeqCancelamentoNFe_nfee_W = TearOff.NumSeqCancelamentoNFe_nfee
                End If
                Return _NumSeqCancelamentoNFe_nfee_W
            End Get
        End Property
    #End Region	

	''' <summary>
	''' Both steps are needed. Clearing only the cached fields would leave the old conditions in the
	''' Query. Flushing only the Query would leave the fields holding conditions that are no longer
	''' in it, so the next read would not register a new one.
	''' </summary>
	Public Sub WhereClauseReset()

        ' The fields are cleared before the Query is flushed. If FlushWhereParameters throws, the
        ' fields are already Nothing, so the next read registers a new condition on top of
        ' whatever the Query still holds.
        _Empresa_nfee_W = Nothing
        _NumNfe_nfee_W = Nothing
        _ObsCancelamentoNFe_nfee_W = Nothing
        _NaturezaOperacaoNFe_nfee_W = Nothing
        _ObsNFe_nfee_W = Nothing
        _Situacao_nfee_W = Nothing
        _Protocolo_nfee_W = Nothing
        _CRT_nfee_W = Nothing
        _ArquivoXML_nfee_W = Nothing
        _ProtocoloCancelamento_nfee_W = Nothing
        _ArquivoCanceladoXML_nfee_W = Nothing
        _NumSeqCancelamentoNFe_nfee_W = Nothing
			' Only the entity's Query is told to drop its where parameters. The TearOff is kept,
			' because it holds no conditions of its own.
			Me._entity.Query.FlushWhereParameters()

	End Sub

        
        ''' <summary>
        ''' One cache per column, each starting as Nothing. The properties above fill them, and
        ''' WhereClauseReset empties all twelve.
        ''' </summary>
        Private _Empresa_nfee_W As WhereParameter = Nothing
        Private _NumNfe_nfee_W As WhereParameter = Nothing
        Private _ObsCancelamentoNFe_nfee_W As WhereParameter = Nothing
        Private _NaturezaOperacaoNFe_nfee_W As WhereParameter = Nothing
        Private _ObsNFe_nfee_W As WhereParameter = Nothing
        Private _Situacao_nfee_W As WhereParameter = Nothing
        Private _Protocolo_nfee_W As WhereParameter = Nothing
        Private _CRT_nfee_W As WhereParameter = Nothing
        Private _ArquivoXML_nfee_W As WhereParameter = Nothing
        Private _ProtocoloCancelamento_nfee_W As WhereParameter = Nothing
        Private _ArquivoCanceladoXML_nfee_W As WhereParameter = Nothing
        Private _NumSeqCancelamentoNFe_nfee_W As WhereParameter = Nothing

		''' <summary>
		''' This field survives WhereClauseReset. Reset clears the conditions, not the accessor that
		''' builds them.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The entity is not tested here. Every TearOff read dereferences _entity.Query, so a
        ''' Nothing entity raises NullReferenceException on the first property read, not at
        ''' construction.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Shared by this clause and its TearOff. The TearOff reads it through its own _clause
        ''' field, and WhereClauseReset uses it to reach the Query.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class	

#End Region	

#Region "AggregateClause"

    ''' <summary>
    ''' Same pattern as WhereClause, but for aggregate columns. Each TearOff read adds a new
    ''' AggregateParameter to the Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Mirrors TearOffWhereParameter: nothing is cached, so each property read appends one more
        ''' AggregateParameter to the entity's Query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the AggregateClause, which in turn holds the entity whose Query receives the
            ''' parameters.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property Empresa_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfee, Parameters.Empresa_nfee)
                ' Unlike the where conditions, aggregate parameters take no operand and are added
                ' without the QuerySource.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfee() As AggregateParameter
            Get
		    ' The local is named where, as in the where TearOff, but it holds an
		    ' AggregateParameter. It carries the Int parameter defined for NumNfe_nfee.
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_nfee, Parameters.NumNfe_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObsCancelamentoNFe_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsCancelamentoNFe_nfee, Parameters.ObsCancelamentoNFe_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NaturezaOperacaoNFe_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaOperacaoNFe_nfee, Parameters.NaturezaOperacaoNFe_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObsNFe_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsNFe_nfee, Parameters.ObsNFe_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Situacao_nfee() As AggregateParameter
            Get
		    ' Reading Situacao_nfee here twice in a row adds two aggregate parameters for the same
		    ' column.
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Situacao_nfee, Parameters.Situacao_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Protocolo_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Protocolo_nfee, Parameters.Protocolo_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CRT_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CRT_nfee, Parameters.CRT_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoXML_nfee, Parameters.ArquivoXML_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ProtocoloCancelamento_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProtocoloCancelamento_nfee, Parameters.ProtocoloCancelamento_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ArquivoCanceladoXML_nfee() As AggregateParameter
            Get
		    ' The parameter passed is the NText one with size 1073741823, the same definition the
		    ' where and join builders use for this column.
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoCanceladoXML_nfee, Parameters.ArquivoCanceladoXML_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumSeqCancelamentoNFe_nfee() As AggregateParameter
            Get
		    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeqCancelamentoNFe_nfee, Parameters.NumSeqCancelamentoNFe_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

            ''' <summary>
            ''' Set once by the constructor. All twelve properties reach the Query through this
            ''' field and its _entity.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
		#End Region	

        ''' <summary>
        ''' Created on first use and kept for the life of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Same lazy pattern as WhereClause.TearOff. The instance holds only this clause,
                ' so one instance serves every read.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
		
	
#Region "AggregateParameter Properties"

		#Region "nfee.Empresa_nfee"
        ''' <summary>
        ''' The first read creates and registers the parameter. Later reads return the same object
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_nfee() As AggregateParameter 
            Get
                ' Nothing marks a column with no aggregate registered since construction or the
                ' last AggregateClauseReset. Only in that case is the TearOff called and a
                ' parameter added.
                If _Empresa_nfee_W Is Nothing Then
                    _Empresa_nfee_W = TearOff.Empresa_nfee
                End If
                ' Example: reading Empresa_nfee and then NumNfe_nfee registers two aggregate
                ' parameters, one per column. Reading Empresa_nfee again adds none and returns the
                ' first object.
                Return _Empresa_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.NumNfe_nfee"
        Public ReadOnly Property NumNfe_nfee() As AggregateParameter 
            Get
                If _NumNfe_nfee_W Is Nothing Then
                    _NumNfe_nfee_W = TearOff.NumNfe_nfee
                End If
                Return _NumNfe_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.ObsCancelamentoNFe_nfee"
        Public ReadOnly Property ObsCancelamentoNFe_nfee() As AggregateParameter 
            Get
                If _ObsCancelamentoNFe_nfee_W Is Nothing Then
                    _ObsCancelamentoNFe_nfee_W = TearOff.ObsCancelamentoNFe_nfee
                End If
                Return _ObsCancelamentoNFe_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.NaturezaOperacaoNFe_nfee"
        Public ReadOnly Property NaturezaOperacaoNFe_nfee() As AggregateParameter 
            Get
                If _NaturezaOperacaoNFe_nfee_W Is Nothing Then
                    _NaturezaOperacaoNFe_nfee_W = TearOff.NaturezaOperacaoNFe_nfee
                End If
                Return _NaturezaOperacaoNFe_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.ObsNFe_nfee"
        Public ReadOnly Property ObsNFe_nfee() As AggregateParameter 
            Get
                If _ObsNFe_nfee_W Is Nothing Then
                    _ObsNFe_nfee_W = TearOff.ObsNFe_nfee
                End If
                Return _ObsNFe_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.Situacao_nfee"
        Public ReadOnly Property Situacao_nfee() As AggregateParameter 
            Get
                ' Situacao_nfee's aggregate is cached separately from its where condition. They
                ' live in different classes, so resetting one leaves the other in place.
                If _Situacao_nfee_W Is Nothing Then
                    _Situacao_nfee_W = TearOff.Situacao_nfee
                End If
                Return _Situacao_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.Protocolo_nfee"
        Public ReadOnly Property Protocolo_nfee() As AggregateParameter 
            Get
                If _Protocolo_nfee_W Is Nothing Then
                    _Protocolo_nfee_W = TearOff.Protocolo_nfee
                End If
                Return _Protocolo_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.CRT_nfee"
        Public ReadOnly Property CRT_nfee() As AggregateParameter 
            Get
                If _CRT_nfee_W Is Nothing Then
                    _CRT_nfee_W = TearOff.CRT_nfee
                End If
                Return _CRT_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.ArquivoXML_nfee"
        Public ReadOnly Property ArquivoXML_nfee() As AggregateParameter 
            Get
                If _ArquivoXML_nfee_W Is Nothing Then
                    _ArquivoXML_nfee_W = TearOff.ArquivoXML_nfee
                End If
                Return _ArquivoXML_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.ProtocoloCancelamento_nfee"
        Public ReadOnly Property ProtocoloCancelamento_nfee() As AggregateParameter 
            Get
                If _ProtocoloCancelamento_nfee_W Is Nothing Then
                    _ProtocoloCancelamento_nfee_W = TearOff.ProtocoloCancelamento_nfee
                End If
                Return _ProtocoloCancelamento_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.ArquivoCanceladoXML_nfee"
        Public ReadOnly Property ArquivoCanceladoXML_nfee() As AggregateParameter 
            Get
                If _ArquivoCanceladoXML_nfee_W Is Nothing Then
                    _ArquivoCanceladoXML_nfee_W = TearOff.ArquivoCanceladoXML_nfee
                End If
                Return _ArquivoCanceladoXML_nfee_W
            End Get
        End Property
		#End Region	

		#Region "nfee.NumSeqCancelamentoNFe_nfee"
        Public ReadOnly Property NumSeqCancelamentoNFe_nfee() As AggregateParameter 
            Get
                ' The last cached aggregate. Like the other eleven, it is filled only through
                ' TearOff and emptied only by AggregateClauseReset.
                If _NumSeqCancelamentoNFe_nfee_W Is Nothing Then
                    _NumSeqCancelamentoNFe_nfee_W = TearOff.NumSeqCancelamentoNFe_nfee
                End If
                Return _NumSeqCancelamentoNFe_nfee_W
            End Get
        End Property
		#End Region	


#End Region	

	''' <summary>
	''' Both steps are needed, for the same reason as WhereClauseReset: the cached fields and the
	''' Query's aggregate list must be emptied together.
	''' </summary>
	Public Sub AggregateClauseReset()

        ' These fields share names with WhereClause's, but they are separate members of this
        ' class. Clearing them does not touch any where condition.
        _Empresa_nfee_W = Nothing
        _NumNfe_nfee_W = Nothing
        _ObsCancelamentoNFe_nfee_W = Nothing
        _NaturezaOperacaoNFe_nfee_W = Nothing
        _ObsNFe_nfee_W = Nothing
        _Situacao_nfee_W = Nothing
        _Protocolo_nfee_W = Nothing
        _CRT_nfee_W = Nothing
        _ArquivoXML_nfee_W = Nothing
        _ProtocoloCancelamento_nfee_W = Nothing
        _ArquivoCanceladoXML_nfee_W = Nothing
        _NumSeqCancelamentoNFe_nfee_W = Nothing
			' WhereClauseReset calls FlushWhereParameters and this method calls
			' FlushAggregateParameters. Neither reset calls the other's flush.
			Me._entity.Query.FlushAggregateParameters()

	End Sub

        
        ''' <summary>
        ''' Typed as AggregateParameter. They hold the objects returned by TearOffAggregateParameter
        ''' until a reset clears them.
        ''' </summary>
        Private _Empresa_nfee_W As AggregateParameter = Nothing
        Private _NumNfe_nfee_W As AggregateParameter = Nothing
        Private _ObsCancelamentoNFe_nfee_W As AggregateParameter = Nothing
        Private _NaturezaOperacaoNFe_nfee_W As AggregateParameter = Nothing
        Private _ObsNFe_nfee_W As AggregateParameter = Nothing
        Private _Situacao_nfee_W As AggregateParameter = Nothing
        Private _Protocolo_nfee_W As AggregateParameter = Nothing
        Private _CRT_nfee_W As AggregateParameter = Nothing
        Private _ArquivoXML_nfee_W As AggregateParameter = Nothing
        Private _ProtocoloCancelamento_nfee_W As AggregateParameter = Nothing
        Private _ArquivoCanceladoXML_nfee_W As AggregateParameter = Nothing
        Private _NumSeqCancelamentoNFe_nfee_W As AggregateParameter = Nothing

		''' <summary>
		''' Like the where TearOff, this survives AggregateClauseReset, since it holds no parameters
		''' of its own.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The entity is stored as given. A Nothing entity surfaces as NullReferenceException on
        ''' the first TearOff read, because that read dereferences _entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Read by TearOffAggregateParameter through its _clause field, and by AggregateClauseReset
        ''' to reach the Query.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class	

#End Region	

#Region "JoinClause, JoinCollection, JoinsProxy"
	''' <summary>
	''' Join conditions for one joined copy of NotaFiscalEntElet, held on a JoinParameter.
	''' Conditions are keyed, and at most one condition is kept per key.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

        ''' <summary>
        ''' Unlike the where TearOff, these properties look up the condition by column name first,
        ''' so repeated reads reuse it instead of adding a duplicate.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter 

            ''' <summary>
            ''' The TearOff is given the JoinParameter itself, not the JoinClause. Its lookups and
            ''' additions therefore go straight to that JoinParameter's JoinConditions, whichever
            ''' wrapper is around it.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		Public ReadOnly Property Empresa_nfee() As JoinCondition
			Get
				' Lookup comes before creation. A condition already present under this key,
				' whether added here or through AddJoinCondition, is returned as it is.
				Dim where As JoinCondition
                   
                ' The key tested here is the bare column name. AddJoinCondition with
                ' FromJoinClause set to Nothing computes the same key from
                ' Parameters.Empresa_nfee, so both paths test the key Empresa_nfee.
                If Me._clause.JoinConditions.ContainsKey("Empresa_nfee") Then
                    where = Me._clause.JoinConditions("Empresa_nfee")
                Else
                    ' A new condition is created with Operand.Equal and the table name
                    ' NotaFiscalEntElet, and is stored under its column name.
                    where = New JoinCondition(ColumnNames.Empresa_nfee, Parameters.Empresa_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    ' For every condition in this TearOff, the third argument is an empty string
                    ' and the sixth is Nothing. Only the column, the parameter and the table name
                    ' NotaFiscalEntElet vary between properties.
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property NumNfe_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                ' Both this check and AddJoinCondition(Nothing, Parameters.NumNfe_nfee) test the
                ' key NumNfe_nfee, so whichever path runs first decides which condition the other
                ' returns.
                If Me._clause.JoinConditions.ContainsKey("NumNfe_nfee") Then
                    where = Me._clause.JoinConditions("NumNfe_nfee")
                Else
                    where = New JoinCondition(ColumnNames.NumNfe_nfee, Parameters.NumNfe_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property ObsCancelamentoNFe_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("ObsCancelamentoNFe_nfee") Then
                    where = Me._clause.JoinConditions("ObsCancelamentoNFe_nfee")
                Else
                    where = New JoinCondition(ColumnNames.ObsCancelamentoNFe_nfee, Parameters.ObsCancelamentoNFe_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property NaturezaOperacaoNFe_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("NaturezaOperacaoNFe_nfee") Then
                    where = Me._clause.JoinConditions("NaturezaOperacaoNFe_nfee")
                Else
                    where = New JoinCondition(ColumnNames.NaturezaOperacaoNFe_nfee, Parameters.NaturezaOperacaoNFe_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property ObsNFe_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("ObsNFe_nfee") Then
                    where = Me._clause.JoinConditions("ObsNFe_nfee")
                Else
                    where = New JoinCondition(ColumnNames.ObsNFe_nfee, Parameters.ObsNFe_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property Situacao_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                ' Situacao_nfee's join condition is found by the literal Situacao_nfee. That
                ' literal must stay equal to ColumnNames.Situacao_nfee, which is passed to the
                ' constructor below.
                If Me._clause.JoinConditions.ContainsKey("Situacao_nfee") Then
                    where = Me._clause.JoinConditions("Situacao_nfee")
                Else
                    where = New JoinCondition(ColumnNames.Situacao_nfee, Parameters.Situacao_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property Protocolo_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("Protocolo_nfee") Then
                    where = Me._clause.JoinConditions("Protocolo_nfee")
                Else
                    where = New JoinCondition(ColumnNames.Protocolo_nfee, Parameters.Protocolo_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property CRT_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("CRT_nfee") Then
                    where = Me._clause.JoinConditions("CRT_nfee")
                Else
                    where = New JoinCondition(ColumnNames.CRT_nfee, Parameters.CRT_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property ArquivoXML_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("ArquivoXML_nfee") Then
                    where = Me._clause.JoinConditions("ArquivoXML_nfee")
                Else
                    where = New JoinCondition(ColumnNames.ArquivoXML_nfee, Parameters.ArquivoXML_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property ProtocoloCancelamento_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("ProtocoloCancelamento_nfee") Then
                    where = Me._clause.JoinConditions("ProtocoloCancelamento_nfee")
                Else
                    where = New JoinCondition(ColumnNames.ProtocoloCancelamento_nfee, Parameters.ProtocoloCancelamento_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property ArquivoCanceladoXML_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                If Me._clause.JoinConditions.ContainsKey("ArquivoCanceladoXML_nfee") Then
                    where = Me._clause.JoinConditions("ArquivoCanceladoXML_nfee")
                Else
                    where = New JoinCondition(ColumnNames.ArquivoCanceladoXML_nfee, Parameters.ArquivoCanceladoXML_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
		Public ReadOnly Property NumSeqCancelamentoNFe_nfee() As JoinCondition
			Get
				Dim where As JoinCondition
                   
                ' This is the last of the twelve lookups. Each uses the same literal as its
                ' ColumnNames constant and the same Equal operand.
                If Me._clause.JoinConditions.ContainsKey("NumSeqCancelamentoNFe_nfee") Then
                    where = Me._clause.JoinConditions("NumSeqCancelamentoNFe_nfee")
                Else
                    where = New JoinCondition(ColumnNames.NumSeqCancelamentoNFe_nfee, Parameters.NumSeqCancelamentoNFe_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntElet")
                    Me._clause.AddJoinCondition(where)
                End If

				Return where
			End Get
		End Property
		
            ''' <summary>
            ''' The JoinParameter shared with the enclosing JoinClause. Both write to the same
            ''' JoinConditions.
            ''' </summary>
            Private _clause as JoinParameter
        End Class


        ''' <summary>
        ''' Wraps an existing JoinParameter. Apart from the TearOff and the cached condition fields,
        ''' this class keeps no state of its own.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' JParameter is stored as given. TearOff, AddResultColumn, ClearResultColumn,
            ' ClearJoinConditions and AddJoinCondition all dereference it, so Nothing fails on
            ' first use of any of them.
            Me._joinparameter = JParameter
        End Sub

		Private _joinparameter As JoinParameter

		''' <summary>
		''' Created lazily by TearOff and kept for the life of this JoinClause. ClearJoinConditions
		''' does not discard it.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The TearOff is built from the JoinParameter, not from Me. Any other JoinClause
                ' around the same JoinParameter sees the same conditions.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

		#Region "AddResultColumn"
		''' <summary>
        ''' Método para adicionar colunas de cláusula de Junção
		''' </summary>
		''' <param name="ColumnName">Nome da Coluna</param>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column from the joined table to the query result.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
		#End Region

        ''' <summary>
        ''' Pairs with AddResultColumn. Both delegate to the JoinParameter, which keeps the list of
        ''' result columns from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition on the join. This is protected, so only derived classes can call
        ''' it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first, then the caches. Clearing only the dictionary would
            ' leave the properties returning conditions no longer on the join, because the _J
            ' fields are checked before the TearOff is called.
            _joinparameter.JoinConditions.Clear()
            _Empresa_nfee_J = Nothing
            _NumNfe_nfee_J = Nothing
            _ObsCancelamentoNFe_nfee_J = Nothing
            _NaturezaOperacaoNFe_nfee_J = Nothing
            _ObsNFe_nfee_J = Nothing
            _Situacao_nfee_J = Nothing
            _Protocolo_nfee_J = Nothing
            _CRT_nfee_J = Nothing
            _ArquivoXML_nfee_J = Nothing
            _ProtocoloCancelamento_nfee_J = Nothing
            _ArquivoCanceladoXML_nfee_J = Nothing
            _NumSeqCancelamentoNFe_nfee_J = Nothing
        End Sub

		#Region "AddJoinCondition"
        ''' <summary>
        ''' FromJoinClause chooses the key. Nothing means this copy's own column; otherwise the
        ''' column is qualified by the other clause's alias, and Me is also accepted.
        ''' ColumnParameter must not be Nothing, because its Name is read to build the key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim where As JoinCondition

            Dim key As String

            ' Only FromJoinClause's JoinedAlias is read. Its conditions and result columns are not
            ' touched.
            If FromJoinClause Is Nothing Then
                ' Example: Parameters.Empresa_nfee has the Name @Empresa_nfee, so the key is
                ' Empresa_nfee, the same key the Empresa_nfee property uses. Replace removes every
                ' @, not just a leading one.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: if FromJoinClause's alias is n2 and ColumnParameter is
                ' Parameters.NumNfe_nfee, the key is [n2].[NumNfe_nfee]. The brackets keep it
                ' apart from the bare key NumNfe_nfee, so one column under two aliases gives two
                ' conditions.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If


            ' An existing condition with the same key is returned unchanged, so Operand only
            ' applies when the condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                where = _joinparameter.JoinConditions(key)
            Else
				' Unlike the TearOff, the key itself becomes the condition's column text, and the
				' last argument, where the TearOff passes NotaFiscalEntElet, is Nothing.
				where = new JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If

            ' Example: two calls with Nothing and Parameters.CRT_nfee both return the condition
            ' stored under CRT_nfee; the second call adds nothing.
            Return where
        End Function
		#End Region

		#Region "JoinCondition Properties"
        ''' <summary>
        ''' Cached for the life of this JoinClause. The condition itself stays on the JoinParameter
        ''' under the key "Empresa_nfee".
        ''' </summary>
        Public ReadOnly Property Empresa_nfee() As JoinCondition
            Get
                ' The cache lives only as long as this JoinClause instance. JoinsProxy builds a
                ' new instance on every read, so in that case the TearOff's key lookup is what
                ' returns the same condition again.
                If _Empresa_nfee_J Is Nothing Then
                    _Empresa_nfee_J = TearOff.Empresa_nfee
                End If
                Return _Empresa_nfee_J
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfee() As JoinCondition
            Get
                If _NumNfe_nfee_J Is Nothing Then
                    _NumNfe_nfee_J = TearOff.NumNfe_nfee
                End If
                Return _NumNfe_nfee_J
            End Get
        End Property

        Public ReadOnly Property ObsCancelamentoNFe_nfee() As JoinCondition
            Get
                If _ObsCancelamentoNFe_nfee_J Is Nothing Then
                    _ObsCancelamentoNFe_nfee_J = TearOff.ObsCancelamentoNFe_nfee
                End If
                Return _ObsCancelamentoNFe_nfee_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others. After ClearJoinConditions the field is Nothing, so the next read
        ''' goes back through the TearOff and registers a new condition.
        ''' </summary>
        Public ReadOnly Property NaturezaOperacaoNFe_nfee() As JoinCondition
            Get
                If _NaturezaOperacaoNFe_nfee_J Is Nothing Then
                    _NaturezaOperacaoNFe_nfee_J = TearOff.NaturezaOperacaoNFe_nfee
                End If
                Return _NaturezaOperacaoNFe_nfee_J
            End Get
        End Property

        Public ReadOnly Property ObsNFe_nfee() As JoinCondition
            Get
                If _ObsNFe_nfee_J Is Nothing Then
                    _ObsNFe_nfee_J = TearOff.ObsNFe_nfee
                End If
                Return _ObsNFe_nfee_J
            End Get
        End Property

        Public ReadOnly Property Situacao_nfee() As JoinCondition
            Get
                If _Situacao_nfee_J Is Nothing Then
                    _Situacao_nfee_J = TearOff.Situacao_nfee
                End If
                Return _Situacao_nfee_J
            End Get
        End Property

        Public ReadOnly Property Protocolo_nfee() As JoinCondition
            Get
                If _Protocolo_nfee_J Is Nothing Then
                    _Protocolo_nfee_J = TearOff.Protocolo_nfee
                End If
                Return _Protocolo_nfee_J
            End Get
        End Property

        Public ReadOnly Property CRT_nfee() As JoinCondition
            Get
                If _CRT_nfee_J Is Nothing Then
                    _CRT_nfee_J = TearOff.CRT_nfee
                End If
                Return _CRT_nfee_J
            End Get
        End Property

        ''' <summary>
        ''' The condition returned here is keyed ArquivoXML_nfee. It is separate from the one keyed
        ''' ArquivoCanceladoXML_nfee, even though both columns use NText parameters.
        ''' </summary>
        Public ReadOnly Property ArquivoXML_nfee() As JoinCondition
            Get
                If _ArquivoXML_nfee_J Is Nothing Then
                    _ArquivoXML_nfee_J = TearOff.ArquivoXML_nfee
                End If
                Return _ArquivoXML_nfee_J
            End Get
        End Property

        Public ReadOnly Property ProtocoloCancelamento_nfee() As JoinCondition
            Get
                If _ProtocoloCancelamento_nfee_J Is Nothing Then
                    _ProtocoloCancelamento_nfee_J = TearOff.ProtocoloCancelamento_nfee
                End If
                Return _ProtocoloCancelamento_nfee_J
            End Get
        End Property

        Public ReadOnly Property ArquivoCanceladoXML_nfee() As JoinCondition
            Get
                If _ArquivoCanceladoXML_nfee_J Is Nothing Then
                    _ArquivoCanceladoXML_nfee_J = TearOff.ArquivoCanceladoXML_nfee
                End If
                Return _ArquivoCanceladoXML_nfee_J
            End Get
        End Property

        Public ReadOnly Property NumSeqCancelamentoNFe_nfee() As JoinCondition
            Get
                If _NumSeqCancelamentoNFe_nfee_J Is Nothing Then
                    _NumSeqCancelamentoNFe_nfee_J = TearOff.NumSeqCancelamentoNFe_nfee
                End If
                Return _NumSeqCancelamentoNFe_nfee_J
            End Get
        End Property
		#End Region

        ''' <summary>
        ''' Caches for the twelve join properties. ClearJoinConditions is the only code in this
        ''' class that resets them.
        ''' </summary>
        Private _Empresa_nfee_J As JoinCondition = Nothing
        Private _NumNfe_nfee_J As JoinCondition = Nothing
        Private _ObsCancelamentoNFe_nfee_J As JoinCondition = Nothing
        Private _NaturezaOperacaoNFe_nfee_J As JoinCondition = Nothing
        Private _ObsNFe_nfee_J As JoinCondition = Nothing
        Private _Situacao_nfee_J As JoinCondition = Nothing
        Private _Protocolo_nfee_J As JoinCondition = Nothing
        Private _CRT_nfee_J As JoinCondition = Nothing
        Private _ArquivoXML_nfee_J As JoinCondition = Nothing
        Private _ProtocoloCancelamento_nfee_J As JoinCondition = Nothing
        Private _ArquivoCanceladoXML_nfee_J As JoinCondition = Nothing
        Private _NumSeqCancelamentoNFe_nfee_J As JoinCondition = Nothing
	End Class
	''' <summary>
	''' Typed view over ListJoinsParameter for this entity. The indexer below wraps each stored
	''' JoinParameter in this file's JoinClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer so it returns a typed JoinClause. A new wrapper is created on
        ''' every read, so the cached _J fields last only as long as that wrapper. The conditions
        ''' stay on the JoinParameter and are found again by key. An unknown alias returns Nothing.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so a missing alias returns Nothing without calling
                ' the base indexer with an unknown key.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each wrapper is cheap: JoinClause stores only the JoinParameter reference,
                    ' and its TearOff and caches start empty.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
	#End Region

End Class
