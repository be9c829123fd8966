' Builds query pieces for the _NotaFiscalEntTotalServico entity: an aggregate tear-off whose
' column properties each create an AggregateParameter and register it on the owning entity's
' Query, and a JoinClause that wraps one JoinParameter and hands out JoinCondition objects for the
' columns of a joined table. The aggregate properties keep nothing between reads, so every read
' adds another parameter to the query. JoinClause instead caches each column's condition in a
' private field. It fills the field on first read from a lazily created TearOffJoinParameter that
' shares the same JoinParameter. Conditions live in the JoinParameter's dictionary under a text
' key, and AddJoinCondition reuses an entry whose key is already there. ClearJoinConditions
' empties the dictionary and the field caches together, which keeps the two in step.
Imports System.Data.SqlClient


Imports Talledex.UAU.DAL


Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity

#Region "Where Clause"

    Partial Public Class AggregateClause

#Region "Aggregate Parameters"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property is what puts the column into the aggregate: the getter pairs
            ''' the column name text with the matching Parameters entry, hands the new object to the
            ''' entity's Query and returns it. Nothing is cached, so two reads of the same property
            ''' register two separate parameters.
            ''' </summary>
            Public ReadOnly Property PorcINSSAdicional_nfets() As AggregateParameter
                Get
                    ' The name text and the Parameters member are written as the same identifier;
                    ' nothing here checks that they agree, so keep them paired when adding or
                    ' renaming a column.
                    Dim where As AggregateParameter = New AggregateParameter("PorcINSSAdicional_nfets", Parameters.PorcINSSAdicional_nfets)
                    ' Me._clause._entity leads from this tear-off back to its clause and then to
                    ' the entity, so the parameter lands on the Query of the entity that owns this
                    ' clause.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Returned after registration, so the caller gets the object that was passed
                    ' to AddAggregateParameter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-register-return steps as above, for DeduzirNfINSSAdicional_nfets; each
            ''' read appends one more aggregate parameter.
            ''' </summary>
            Public ReadOnly Property DeduzirNfINSSAdicional_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfINSSAdicional_nfets", Parameters.DeduzirNfINSSAdicional_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoINSSAdicional_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoINSSAdicional_nfets", Parameters.TipoINSSAdicional_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For ValINSSAdicional_nfets; like every property in this tear-off it has a side
            ''' effect on the query, so it should be read only when the column is meant to be
            ''' aggregated.
            ''' </summary>
            Public ReadOnly Property ValINSSAdicional_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValINSSAdicional_nfets", Parameters.ValINSSAdicional_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoINSSAdicional_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoINSSAdicional_nfets", Parameters.ValBaseCalculoINSSAdicional_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The PossuiDiferencaXML properties from here to INSSPossuiDiferencaXML_nfets follow
            ''' the same pattern, one per name.
            ''' </summary>
            Public ReadOnly Property ISSPossuiDiferencaXML_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ISSPossuiDiferencaXML_nfets", Parameters.ISSPossuiDiferencaXML_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IRRFPossuiDiferencaXML_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IRRFPossuiDiferencaXML_nfets", Parameters.IRRFPossuiDiferencaXML_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PISPossuiDiferencaXML_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PISPossuiDiferencaXML_nfets", Parameters.PISPossuiDiferencaXML_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Name text and Parameters member are both COFINSPossuiDiferencaXML_nfets; they stay
            ''' identical as in every other property here.
            ''' </summary>
            Public ReadOnly Property COFINSPossuiDiferencaXML_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("COFINSPossuiDiferencaXML_nfets", Parameters.COFINSPossuiDiferencaXML_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CSLLPossuiDiferencaXML_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CSLLPossuiDiferencaXML_nfets", Parameters.CSLLPossuiDiferencaXML_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property INSSPossuiDiferencaXML_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("INSSPossuiDiferencaXML_nfets", Parameters.INSSPossuiDiferencaXML_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Start of the CBS and IBS properties; each still creates a new AggregateParameter on
            ''' every read.
            ''' </summary>
            Public ReadOnly Property PorcCBS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCBS_nfets", Parameters.PorcCBS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCBSEfetiva_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCBSEfetiva_nfets", Parameters.PorcCBSEfetiva_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSUF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSUF_nfets", Parameters.PorcIBSUF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSUFEfetiva_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSUFEfetiva_nfets", Parameters.PorcIBSUFEfetiva_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For PorcIBSMunicipio_nfets; a second read adds a second parameter rather than
            ''' returning the first.
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipio_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSMunicipio_nfets", Parameters.PorcIBSMunicipio_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSMunicipioEfetiva_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSMunicipioEfetiva_nfets", Parameters.PorcIBSMunicipioEfetiva_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For ValBaseCBSIBS_nfets, built and registered the same way as the rate properties
            ''' before it.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCBSIBS_nfets", Parameters.ValBaseCBSIBS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCBS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCBS_nfets", Parameters.ValCBS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIBSUF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIBSUF_nfets", Parameters.ValIBSUF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIBSMunicipio_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIBSMunicipio_nfets", Parameters.ValIBSMunicipio_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The NumCimp properties for CBS, IBSUF and IBSMun share the same steps.
            ''' </summary>
            Public ReadOnly Property NumCimpCBS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCBS_nfets", Parameters.NumCimpCBS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpIBSUF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIBSUF_nfets", Parameters.NumCimpIBSUF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpIBSMun_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIBSMun_nfets", Parameters.NumCimpIBSMun_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For PorcentReducaoCBS_nfets; the returned object is the one just handed to the
            ''' query.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoCBS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoCBS_nfets", Parameters.PorcentReducaoCBS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoIBS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoIBS_nfets", Parameters.PorcentReducaoIBS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The CodImposto properties below close the list and keep the same pattern.
            ''' </summary>
            Public ReadOnly Property CodImpostoCBS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoCBS_nfets", Parameters.CodImpostoCBS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodImpostoIBSUF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoIBSUF_nfets", Parameters.CodImpostoIBSUF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last property of the tear-off; the name text and the Parameters member are both
            ''' CodImpostoIBSMun_nfets.
            ''' </summary>
            Public ReadOnly Property CodImpostoIBSMun_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoIBSMun_nfets", Parameters.CodImpostoIBSMun_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
        End Class

#End Region 'Aggregate Parameters

    End Class

#End Region

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' The single JoinParameter every member of this clause works through; result columns, the
        ''' condition dictionary and the TearOff all use this one object, and it is assigned only in
        ''' the constructor.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' The argument is stored without a check; AddResultColumn, ClearResultColumn,
        ''' ClearJoinConditions and AddJoinCondition all dereference it, so it must not be Nothing.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Passes the name unchanged to AddResultColumnFromJoinedTable on the shared JoinParameter;
        ''' this clause keeps no list of its own.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Delegates to ClearResultColumnFromJoinedTable; join conditions and the cached condition
        ''' fields are left as they were, since ClearJoinConditions handles those.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This empties the condition dictionary, so the next AddJoinCondition for a key builds
        ''' a new object. The cached fields behind the column properties are set back to Nothing
        ''' too, so a property read after a clear registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Emptying the dictionary and resetting the fields belong together: a field left set
            ' after the clear would keep returning a condition that is no longer in
            ' JoinConditions.
            _joinparameter.JoinConditions.Clear()
            ' One reset line per cached field declared in this class; a newly added field needs
            ' its own line here.
            _Empresa_nfets_J = Nothing
            _NumNfe_nfets_J = Nothing
            _ISSNota_nfets_J = Nothing
            _PorcISS_nfets_J = Nothing
            _ValTotServ_nfets_J = Nothing
            _OrigemBaseCalcISS_nfets_J = Nothing
            _ValISS_nfets_J = Nothing
            _DeduzirNfISS_nfets_J = Nothing
            _PorcIRRF_nfets_J = Nothing
            _OrigemBaseCalcIRRF_nfets_J = Nothing
            _ValIRRF_nfets_J = Nothing
            _DeduzirNfIRRF_nfets_J = Nothing
            _PorcPIS_nfets_J = Nothing
            _OrigemBaseCalcPIS_nfets_J = Nothing
            _ValPIS_nfets_J = Nothing
            _DeduzirNfPIS_nfets_J = Nothing
            _PorcCOFINS_nfets_J = Nothing
            _OrigemBaseCalcCOFINS_nfets_J = Nothing
            _ValCOFINS_nfets_J = Nothing
            _DeduzirNfCOFINS_nfets_J = Nothing
            _PorcCSSL_nfets_J = Nothing
            _OrigemBaseCalcCSSL_nfets_J = Nothing
            _ValCSSL_nfets_J = Nothing
            _DeduzirNfCSSL_nfets_J = Nothing
            _PorcINSS_nfets_J = Nothing
            _OrigemBaseCalcINSS_nfets_J = Nothing
            _ValINSS_nfets_J = Nothing
            _DeduzirNfINSS_nfets_J = Nothing
            _ValBenSociais_nfets_J = Nothing
            _CodImpostoIRRF_nfets_J = Nothing
            _CodImpostoPIS_nfets_J = Nothing
            _CodImpostoCOFINS_nfets_J = Nothing
            _CodImpostoCSSL_nfets_J = Nothing
            _CodImpostoINSS_nfets_J = Nothing
            _CodImpostoISS_nfets_J = Nothing
            _PorcBaseCalculoISS_nfets_J = Nothing
            _ValBaseCalculoISS_nfets_J = Nothing
            _PorcBaseCalculoIRRF_nfets_J = Nothing
            _ValBaseCalculoIRRF_nfets_J = Nothing
            _PorcBaseCalculoPIS_nfets_J = Nothing
            _ValBaseCalculoPIS_nfets_J = Nothing
            _PorcBaseCalculoCOFINS_nfets_J = Nothing
            _ValBaseCalculoCOFINS_nfets_J = Nothing
            _PorcBaseCalculoCSSL_nfets_J = Nothing
            _ValBaseCalculoCSSL_nfets_J = Nothing
            _PorcBaseCalculoINSS_nfets_J = Nothing
            _ValBaseCalculoINSS_nfets_J = Nothing
            _ValParcDeduzirIRRF_nfets_J = Nothing
            _ValBasePisCredito_nfets_J = Nothing
            _ValPisCredito_nfets_J = Nothing
            _ValBaseCofinsCredito_nfets_J = Nothing
            _ValCofinsCredito_nfets_J = Nothing
            _NumCimpISS_nfets_J = Nothing
            _NumCimpIRRF_nfets_J = Nothing
            _NumCimpPIS_nfets_J = Nothing
            _NumCimpCOFINS_nfets_J = Nothing
            _NumCimpCSLL_nfets_J = Nothing
            _NumCimpINSS_nfets_J = Nothing
            _OrigemBaseCalcINSSAdicional_nfets_J = Nothing
            _PorcBaseCalculoINSSAdicional_nfets_J = Nothing
            _PorcINSSAdicional_nfets_J = Nothing
            _DeduzirNfINSSAdicional_nfets_J = Nothing
            _TipoINSSAdicional_nfets_J = Nothing
            _ValINSSAdicional_nfets_J = Nothing
            _ValBaseCalculoINSSAdicional_nfets_J = Nothing
            _ISSPossuiDiferencaXML_nfets_J = Nothing
            _IRRFPossuiDiferencaXML_nfets_J = Nothing
            _PISPossuiDiferencaXML_nfets_J = Nothing
            _COFINSPossuiDiferencaXML_nfets_J = Nothing
            _CSLLPossuiDiferencaXML_nfets_J = Nothing
            _INSSPossuiDiferencaXML_nfets_J = Nothing
            _PorcCBS_nfets_J = Nothing
            _PorcCBSEfetiva_nfets_J = Nothing
            _PorcIBSUF_nfets_J = Nothing
            _PorcIBSUFEfetiva_nfets_J = Nothing
            _PorcIBSMunicipio_nfets_J = Nothing
            _PorcIBSMunicipioEfetiva_nfets_J = Nothing
            _ValBaseCBSIBS_nfets_J = Nothing
            _ValCBS_nfets_J = Nothing
            _ValIBSUF_nfets_J = Nothing
            _ValIBSMunicipio_nfets_J = Nothing
            _NumCimpCBS_nfets_J = Nothing
            _NumCimpIBSUF_nfets_J = Nothing
            _NumCimpIBSMun_nfets_J = Nothing
            _PorcentReducaoCBS_nfets_J = Nothing
            _PorcentReducaoIBS_nfets_J = Nothing
            _CodImpostoCBS_nfets_J = Nothing
            _CodImpostoIBSUF_nfets_J = Nothing
            _CodImpostoIBSMun_nfets_J = Nothing
        End Sub


        Public Function AddJoinCondition(ByVal FromJoinClause As _NotaFiscalEntTotalServico.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim key As String
            ' With no source clause the key is the bare column name, tied to no alias.
            If FromJoinClause Is Nothing Then
                ' Replace removes every @ in the name, not only a leading one; ColumnParameter
                ' must not be Nothing, or Name cannot be read.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's JoinParameter, not from this one. Both
                ' parts are wrapped in square brackets, giving [alias].[column].
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim result As JoinCondition
            ' The dictionary holds at most one condition per key, so this test is what turns a
            ' repeat call into a lookup.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                ' An existing entry is returned as it is, and the Operand passed to this call is
                ' not applied to it, so calling again with another operand does not change the
                ' operand of a stored key.
                result = _joinparameter.JoinConditions.Item(key)
            Else
                ' The stored condition is created with the Operand the caller passed.
                Dim columToJoin As New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(columToJoin)
                result = columToJoin
            End If

            ' For a key that was found, this is the dictionary's own entry, so changes made
            ' through it show in the stored condition.
            Return result
        End Function

        ''' <summary>
        ''' Cache for Empresa_nfets; Nothing means it has not been fetched yet or was cleared by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Empresa_nfets_J As JoinCondition = Nothing
        ''' <summary>
        ''' The first read asks TearOff for the condition and keeps it. Later reads return the kept
        ''' object without calling TearOff again, until ClearJoinConditions sets the field back to
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_nfets() As JoinCondition
            Get
                ' The Nothing test is the only trigger for a fetch; if TearOff returned Nothing,
                ' the next read would ask again.
                If _Empresa_nfets_J Is Nothing Then
                    _Empresa_nfets_J = TearOff.Empresa_nfets
                End If
                Return _Empresa_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy caching for NumNfe_nfets, backed by its own field.
        ''' </summary>
        Private _NumNfe_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property NumNfe_nfets() As JoinCondition
            Get
                If _NumNfe_nfets_J Is Nothing Then
                    _NumNfe_nfets_J = TearOff.NumNfe_nfets
                End If
                Return _NumNfe_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' For ISSNota_nfets, fetched from TearOff once and kept until a clear.
        ''' </summary>
        Private _ISSNota_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property ISSNota_nfets() As JoinCondition
            Get
                If _ISSNota_nfets_J Is Nothing Then
                    _ISSNota_nfets_J = TearOff.ISSNota_nfets
                End If
                Return _ISSNota_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' For PorcISS_nfets; the field is reset in ClearJoinConditions like the others.
        ''' </summary>
        Private _PorcISS_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property PorcISS_nfets() As JoinCondition
            Get
                If _PorcISS_nfets_J Is Nothing Then
                    _PorcISS_nfets_J = TearOff.PorcISS_nfets
                End If
                Return _PorcISS_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' For ValTotServ_nfets, read from TearOff only while its field is Nothing.
        ''' </summary>
        Private _ValTotServ_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotServ_nfets() As JoinCondition
            Get
                If _ValTotServ_nfets_J Is Nothing Then
                    _ValTotServ_nfets_J = TearOff.ValTotServ_nfets
                End If
                Return _ValTotServ_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' For OrigemBaseCalcISS_nfets with the same first-read fetch.
        ''' </summary>
        Private _OrigemBaseCalcISS_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property OrigemBaseCalcISS_nfets() As JoinCondition
            Get
                If _OrigemBaseCalcISS_nfets_J Is Nothing Then
                    _OrigemBaseCalcISS_nfets_J = TearOff.OrigemBaseCalcISS_nfets
                End If
                Return _OrigemBaseCalcISS_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' For ValISS_nfets; repeated reads return one object.
        ''' </summary>
        Private _ValISS_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property ValISS_nfets() As JoinCondition
            Get
                If _ValISS_nfets_J Is Nothing Then
                    _ValISS_nfets_J = TearOff.ValISS_nfets
                End If
                Return _ValISS_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' For DeduzirNfISS_nfets, cached in the field declared just above.
        ''' </summary>
        Private _DeduzirNfISS_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property DeduzirNfISS_nfets() As JoinCondition
            Get
                If _DeduzirNfISS_nfets_J Is Nothing Then
                    _DeduzirNfISS_nfets_J = TearOff.DeduzirNfISS_nfets
                End If
                Return _DeduzirNfISS_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' For PorcIRRF_nfets, the last column in this class with a property over its field.
        ''' </summary>
        Private _PorcIRRF_nfets_J As JoinCondition = Nothing
        Public ReadOnly Property PorcIRRF_nfets() As JoinCondition
            Get
                If _PorcIRRF_nfets_J Is Nothing Then
                    _PorcIRRF_nfets_J = TearOff.PorcIRRF_nfets
                End If
                Return _PorcIRRF_nfets_J
            End Get
        End Property

        ''' <summary>
        ''' Declared like the cached fields above and starting at Nothing; ClearJoinConditions sets
        ''' each field from here down back to Nothing as well.
        ''' </summary>
        Private _OrigemBaseCalcIRRF_nfets_J As JoinCondition = Nothing

        Private _ValIRRF_nfets_J As JoinCondition = Nothing

        Private _DeduzirNfIRRF_nfets_J As JoinCondition = Nothing

        Private _PorcPIS_nfets_J As JoinCondition = Nothing

        Private _OrigemBaseCalcPIS_nfets_J As JoinCondition = Nothing

        Private _ValPIS_nfets_J As JoinCondition = Nothing

        Private _DeduzirNfPIS_nfets_J As JoinCondition = Nothing

        Private _PorcCOFINS_nfets_J As JoinCondition = Nothing

        Private _OrigemBaseCalcCOFINS_nfets_J As JoinCondition = Nothing

        Private _ValCOFINS_nfets_J As JoinCondition = Nothing

        Private _DeduzirNfCOFINS_nfets_J As JoinCondition = Nothing

        Private _PorcCSSL_nfets_J As JoinCondition = Nothing

        Private _OrigemBaseCalcCSSL_nfets_J As JoinCondition = Nothing

        Private _ValCSSL_nfets_J As JoinCondition = Nothing

        Private _DeduzirNfCSSL_nfets_J As JoinCondition = Nothing

        Private _PorcINSS_nfets_J As JoinCondition = Nothing

        Private _OrigemBaseCalcINSS_nfets_J As JoinCondition = Nothing

        Private _ValINSS_nfets_J As JoinCondition = Nothing

        Private _DeduzirNfINSS_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' Starts at Nothing like its neighbours and is reset in ClearJoinConditions.
        ''' </summary>
        Private _ValBenSociais_nfets_J As JoinCondition = Nothing

        Private _CodImpostoIRRF_nfets_J As JoinCondition = Nothing

        Private _CodImpostoPIS_nfets_J As JoinCondition = Nothing

        Private _CodImpostoCOFINS_nfets_J As JoinCondition = Nothing

        Private _CodImpostoCSSL_nfets_J As JoinCondition = Nothing

        Private _CodImpostoINSS_nfets_J As JoinCondition = Nothing

        Private _CodImpostoISS_nfets_J As JoinCondition = Nothing

        Private _PorcBaseCalculoISS_nfets_J As JoinCondition = Nothing

        Private _ValBaseCalculoISS_nfets_J As JoinCondition = Nothing

        Private _PorcBaseCalculoIRRF_nfets_J As JoinCondition = Nothing

        Private _ValBaseCalculoIRRF_nfets_J As JoinCondition = Nothing

        Private _PorcBaseCalculoPIS_nfets_J As JoinCondition = Nothing

        Private _ValBaseCalculoPIS_nfets_J As JoinCondition = Nothing

        Private _PorcBaseCalculoCOFINS_nfets_J As JoinCondition = Nothing

        Private _ValBaseCalculoCOFINS_nfets_J As JoinCondition = Nothing

        Private _PorcBaseCalculoCSSL_nfets_J As JoinCondition = Nothing

        Private _ValBaseCalculoCSSL_nfets_J As JoinCondition = Nothing

        Private _PorcBaseCalculoINSS_nfets_J As JoinCondition = Nothing

        Private _ValBaseCalculoINSS_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' The credit and ValParcDeduzirIRRF fields follow the same Nothing start and reset.
        ''' </summary>
        Private _ValParcDeduzirIRRF_nfets_J As JoinCondition = Nothing

        Private _ValBasePisCredito_nfets_J As JoinCondition = Nothing

        Private _ValPisCredito_nfets_J As JoinCondition = Nothing

        Private _ValBaseCofinsCredito_nfets_J As JoinCondition = Nothing

        Private _ValCofinsCredito_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' The NumCimp fields for ISS through INSS, each reset in ClearJoinConditions.
        ''' </summary>
        Private _NumCimpISS_nfets_J As JoinCondition = Nothing

        Private _NumCimpIRRF_nfets_J As JoinCondition = Nothing

        Private _NumCimpPIS_nfets_J As JoinCondition = Nothing

        Private _NumCimpCOFINS_nfets_J As JoinCondition = Nothing

        Private _NumCimpCSLL_nfets_J As JoinCondition = Nothing

        Private _NumCimpINSS_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' The INSSAdicional fields; ClearJoinConditions resets them in the order they are declared
        ''' here.
        ''' </summary>
        Private _OrigemBaseCalcINSSAdicional_nfets_J As JoinCondition = Nothing

        Private _PorcBaseCalculoINSSAdicional_nfets_J As JoinCondition = Nothing

        Private _PorcINSSAdicional_nfets_J As JoinCondition = Nothing

        Private _DeduzirNfINSSAdicional_nfets_J As JoinCondition = Nothing

        Private _TipoINSSAdicional_nfets_J As JoinCondition = Nothing

        Private _ValINSSAdicional_nfets_J As JoinCondition = Nothing

        Private _ValBaseCalculoINSSAdicional_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' The PossuiDiferencaXML fields, one per name matching the aggregate properties above.
        ''' </summary>
        Private _ISSPossuiDiferencaXML_nfets_J As JoinCondition = Nothing

        Private _IRRFPossuiDiferencaXML_nfets_J As JoinCondition = Nothing

        Private _PISPossuiDiferencaXML_nfets_J As JoinCondition = Nothing

        Private _COFINSPossuiDiferencaXML_nfets_J As JoinCondition = Nothing

        Private _CSLLPossuiDiferencaXML_nfets_J As JoinCondition = Nothing

        Private _INSSPossuiDiferencaXML_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' Fields for the CBS and IBS names, matching the aggregate properties of the same names;
        ''' each is reset in ClearJoinConditions.
        ''' </summary>
        Private _PorcCBS_nfets_J As JoinCondition = Nothing

        Private _PorcCBSEfetiva_nfets_J As JoinCondition = Nothing

        Private _PorcIBSUF_nfets_J As JoinCondition = Nothing

        Private _PorcIBSUFEfetiva_nfets_J As JoinCondition = Nothing

        Private _PorcIBSMunicipio_nfets_J As JoinCondition = Nothing

        Private _PorcIBSMunicipioEfetiva_nfets_J As JoinCondition = Nothing

        Private _ValBaseCBSIBS_nfets_J As JoinCondition = Nothing

        Private _ValCBS_nfets_J As JoinCondition = Nothing

        Private _ValIBSUF_nfets_J As JoinCondition = Nothing

        Private _ValIBSMunicipio_nfets_J As JoinCondition = Nothing

        Private _NumCimpCBS_nfets_J As JoinCondition = Nothing

        Private _NumCimpIBSUF_nfets_J As JoinCondition = Nothing

        Private _NumCimpIBSMun_nfets_J As JoinCondition = Nothing

        Private _PorcentReducaoCBS_nfets_J As JoinCondition = Nothing

        Private _PorcentReducaoIBS_nfets_J As JoinCondition = Nothing

        Private _CodImpostoCBS_nfets_J As JoinCondition = Nothing

        Private _CodImpostoIBSUF_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' Last cached field; its reset is also the last line of ClearJoinConditions.
        ''' </summary>
        Private _CodImpostoIBSMun_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' Created on first use of TearOff and left in place by ClearJoinConditions, so after a
        ''' clear the column properties fetch again from this same object, bound to the same
        ''' JoinParameter.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Every column property gets its condition through here, so all of them share one
        ''' TearOffJoinParameter per clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Lazy creation: the object is built only if a column property or caller reads
                ' TearOff.
                If _tearOff Is Nothing Then
                    ' Built on the clause's own JoinParameter, so what the tear-off does acts on
                    ' the same join this clause manages.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
    End Class

#End Region

End Class
