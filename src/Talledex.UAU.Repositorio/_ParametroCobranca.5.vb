' Builds equality filters and aggregate selections over the _pcb columns of the _ParametroCobranca
' entity's query. Each WhereClause property returns a cached WhereParameter for its column. On
' first read it comes from TearOffWhereParameter, which creates the parameter with the Equal
' operand and registers it with the entity's Query under its QuerySource. WhereClauseReset clears
' every cached parameter and flushes the query's where list, so the caches and the query empty
' together. AggregateClause caches AggregateParameter objects the same way, taking them from a
' TearOffAggregateParameter it creates on demand; the Imports are dropped when
' NoEnterpriseServicesClientImpl is defined.
#If Not NoEnterpriseServicesClientImpl Then
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

#End If

Partial Public MustInherit Class _ParametroCobranca
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' ComVisible(False) keeps this nested class out of COM type information, so COM clients do
        ''' not see it even when the rest of the assembly is exposed to COM.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The owning WhereClause. Every getter reaches through its _entity field to the
            ''' entity's Query, so a tear-off built around Nothing fails with a
            ''' NullReferenceException on its first property read rather than at construction.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' Only stores the clause; no parameter is created or registered until a property below
            ''' is read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new WhereParameter for Empresa_pcb, pairing the column name with
            ''' Parameters.Empresa_pcb and the Equal operand, registers it with the query and
            ''' returns it. Reading this property twice therefore adds two conditions;
            ''' WhereClause.Empresa_pcb caches the first result so that callers going through it add
            ''' only one.
            ''' </summary>
            Public ReadOnly Property Empresa_pcb() As WhereParameter
                Get
                    ' The string is the column name the query uses. It has to match the Parameters
                    ' member beside it, because nothing here checks one against the other.
                    Dim where As WhereParameter = New WhereParameter("Empresa_pcb", Parameters.Empresa_pcb, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so just reading the property adds
                    ' the condition to the entity's Query under its QuerySource, before the caller
                    ' has set any value on the parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The registered object itself is returned, so later changes the caller makes
                    ' to it act on the condition the query already holds.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-register steps as Empresa_pcb, for Num_pcb. Every read adds one more
            ''' Equal condition to the query.
            ''' </summary>
            Public ReadOnly Property Num_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_pcb", Parameters.Num_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal condition on Anexos_pcb on every read; repeated reads
            ''' stack duplicate conditions.
            ''' </summary>
            Public ReadOnly Property Anexos_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_pcb", Parameters.Anexos_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Descr_pcb", Parameters.Descr_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on NumeroBanco_pcb, built from Parameters.NumeroBanco_pcb; the
            ''' column string and the Parameters member must stay in step if either is renamed.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBanco_pcb", Parameters.NumeroBanco_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBanco_pcb", Parameters.ContaBanco_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AtInat_pcb", Parameters.AtInat_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal condition on BancoCbc_pcb; like the other getters
            ''' here, it has no cache of its own.
            ''' </summary>
            Public ReadOnly Property BancoCbc_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BancoCbc_pcb", Parameters.BancoCbc_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCobrancaCbc_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoCobrancaCbc_pcb", Parameters.TipoCobrancaCbc_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarteiraCbc_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarteiraCbc_pcb", Parameters.CarteiraCbc_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_pcb", Parameters.UsrCad_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_pcb is also matched with Operand.Equal. This tear-off offers no other
            ''' operand, so any other comparison has to be set on the returned parameter afterwards.
            ''' </summary>
            Public ReadOnly Property DataCad_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_pcb", Parameters.DataCad_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobCompartilhada_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobCompartilhada_pcb", Parameters.CobCompartilhada_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' First of the numbered Config getters; each one, 01 to 12, registers an Equal
            ''' condition on its own column.
            ''' </summary>
            Public ReadOnly Property Config01_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config01_pcb", Parameters.Config01_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config02_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config02_pcb", Parameters.Config02_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config03_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config03_pcb", Parameters.Config03_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config04_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config04_pcb", Parameters.Config04_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config05_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config05_pcb", Parameters.Config05_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config06_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config06_pcb", Parameters.Config06_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config07_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config07_pcb", Parameters.Config07_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config08_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config08_pcb", Parameters.Config08_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on GeraArqAux_pcb, registered with the entity's query on every read.
            ''' </summary>
            Public ReadOnly Property GeraArqAux_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GeraArqAux_pcb", Parameters.GeraArqAux_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ImprimirBoleto_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ImprimirBoleto_pcb", Parameters.ImprimirBoleto_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMensMbl_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumMensMbl_pcb", Parameters.NumMensMbl_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMensImpMbl_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumMensImpMbl_pcb", Parameters.NumMensImpMbl_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal condition on EmpAlterRemessa_pcb.
            ''' </summary>
            Public ReadOnly Property EmpAlterRemessa_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpAlterRemessa_pcb", Parameters.EmpAlterRemessa_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CedenteRemessa_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CedenteRemessa_pcb", Parameters.CedenteRemessa_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Config09_pcb to Config12_pcb follow the same pattern, each registering a fresh Equal
            ''' condition on every read.
            ''' </summary>
            Public ReadOnly Property Config09_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config09_pcb", Parameters.Config09_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config10_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config10_pcb", Parameters.Config10_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config11_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config11_pcb", Parameters.Config11_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Config12_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Config12_pcb", Parameters.Config12_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal condition on UsarIntermediarioDigital_pcb.
            ''' </summary>
            Public ReadOnly Property UsarIntermediarioDigital_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsarIntermediarioDigital_pcb", Parameters.UsarIntermediarioDigital_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last tear-off getter, for BoletoHibrido_pcb. A new column needs a getter here, a
            ''' cached property on WhereClause and a line in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property BoletoHibrido_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BoletoHibrido_pcb", Parameters.BoletoHibrido_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
#End Region

        ''' <summary>
        ''' Lazily cached filter on Config05_pcb. First read: _Config05_pcb_W is Nothing, so
        ''' TearOff.Config05_pcb builds and registers a WhereParameter, and it is stored. Second
        ''' read: the stored object is returned and the query still holds one condition. After
        ''' WhereClauseReset the field is Nothing again, so the next read registers a new one.
        ''' </summary>
        Public ReadOnly Property Config05_pcb() As WhereParameter
            Get
                ' The Nothing test is what keeps the query down to one condition per column
                ' between resets. Reading the field without this check would register a duplicate
                ' on every access.
                If _Config05_pcb_W Is Nothing Then
                    ' This is the only point where the tear-off is called. Registration with the
                    ' query therefore happens as a side effect of the first read.
                    _Config05_pcb_W = TearOff.Config05_pcb
                End If
                Return _Config05_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as Config05_pcb, for Config06_pcb: one registration per reset, the same
        ''' instance on every later read.
        ''' </summary>
        Public ReadOnly Property Config06_pcb() As WhereParameter
            Get
                If _Config06_pcb_W Is Nothing Then
                    _Config06_pcb_W = TearOff.Config06_pcb
                End If
                Return _Config06_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config07_pcb() As WhereParameter
            Get
                If _Config07_pcb_W Is Nothing Then
                    _Config07_pcb_W = TearOff.Config07_pcb
                End If
                Return _Config07_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config08_pcb() As WhereParameter
            Get
                If _Config08_pcb_W Is Nothing Then
                    _Config08_pcb_W = TearOff.Config08_pcb
                End If
                Return _Config08_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the GeraArqAux_pcb filter after its first read has registered it with the query.
        ''' </summary>
        Public ReadOnly Property GeraArqAux_pcb() As WhereParameter
            Get
                If _GeraArqAux_pcb_W Is Nothing Then
                    _GeraArqAux_pcb_W = TearOff.GeraArqAux_pcb
                End If
                Return _GeraArqAux_pcb_W
            End Get
        End Property

        Public ReadOnly Property ImprimirBoleto_pcb() As WhereParameter
            Get
                If _ImprimirBoleto_pcb_W Is Nothing Then
                    _ImprimirBoleto_pcb_W = TearOff.ImprimirBoleto_pcb
                End If
                Return _ImprimirBoleto_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumMensMbl_pcb filter; only the first read after construction or reset goes
        ''' through TearOff.
        ''' </summary>
        Public ReadOnly Property NumMensMbl_pcb() As WhereParameter
            Get
                If _NumMensMbl_pcb_W Is Nothing Then
                    _NumMensMbl_pcb_W = TearOff.NumMensMbl_pcb
                End If
                Return _NumMensMbl_pcb_W
            End Get
        End Property

        Public ReadOnly Property NumMensImpMbl_pcb() As WhereParameter
            Get
                If _NumMensImpMbl_pcb_W Is Nothing Then
                    _NumMensImpMbl_pcb_W = TearOff.NumMensImpMbl_pcb
                End If
                Return _NumMensImpMbl_pcb_W
            End Get
        End Property

        Public ReadOnly Property EmpAlterRemessa_pcb() As WhereParameter
            Get
                If _EmpAlterRemessa_pcb_W Is Nothing Then
                    _EmpAlterRemessa_pcb_W = TearOff.EmpAlterRemessa_pcb
                End If
                Return _EmpAlterRemessa_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Lazy, cached Equal filter on CedenteRemessa_pcb, created and registered on first read.
        ''' </summary>
        Public ReadOnly Property CedenteRemessa_pcb() As WhereParameter
            Get
                If _CedenteRemessa_pcb_W Is Nothing Then
                    _CedenteRemessa_pcb_W = TearOff.CedenteRemessa_pcb
                End If
                Return _CedenteRemessa_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config09_pcb() As WhereParameter
            Get
                If _Config09_pcb_W Is Nothing Then
                    _Config09_pcb_W = TearOff.Config09_pcb
                End If
                Return _Config09_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config10_pcb() As WhereParameter
            Get
                If _Config10_pcb_W Is Nothing Then
                    _Config10_pcb_W = TearOff.Config10_pcb
                End If
                Return _Config10_pcb_W
            End Get
        End Property

        Public ReadOnly Property Config11_pcb() As WhereParameter
            Get
                If _Config11_pcb_W Is Nothing Then
                    _Config11_pcb_W = TearOff.Config11_pcb
                End If
                Return _Config11_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Config12_pcb filter; its backing field is cleared by WhereClauseReset along
        ''' with the others.
        ''' </summary>
        Public ReadOnly Property Config12_pcb() As WhereParameter
            Get
                If _Config12_pcb_W Is Nothing Then
                    _Config12_pcb_W = TearOff.Config12_pcb
                End If
                Return _Config12_pcb_W
            End Get
        End Property

        Public ReadOnly Property UsarIntermediarioDigital_pcb() As WhereParameter
            Get
                If _UsarIntermediarioDigital_pcb_W Is Nothing Then
                    _UsarIntermediarioDigital_pcb_W = TearOff.UsarIntermediarioDigital_pcb
                End If
                Return _UsarIntermediarioDigital_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the BoletoHibrido_pcb filter. Its field must stay in WhereClauseReset, or a reset
        ''' would leave a parameter the query no longer holds.
        ''' </summary>
        Public ReadOnly Property BoletoHibrido_pcb() As WhereParameter
            Get
                If _BoletoHibrido_pcb_W Is Nothing Then
                    _BoletoHibrido_pcb_W = TearOff.BoletoHibrido_pcb
                End If
                Return _BoletoHibrido_pcb_W
            End Get
        End Property


        ''' <summary>
        ''' Returns the where clause to its unfiltered state. Every cached parameter is dropped and
        ''' the entity query's where list is flushed, so the next read of any property above
        ''' registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing the caches is what makes later reads go back through TearOff. Without it a
            ' property would return a parameter that the flush below has removed from the query,
            ' and values set on it would have no effect.
            _Empresa_pcb_W = Nothing
            _Num_pcb_W = Nothing
            _Anexos_pcb_W = Nothing
            _Descr_pcb_W = Nothing
            _NumeroBanco_pcb_W = Nothing
            _ContaBanco_pcb_W = Nothing
            _AtInat_pcb_W = Nothing
            _BancoCbc_pcb_W = Nothing
            _TipoCobrancaCbc_pcb_W = Nothing
            _CarteiraCbc_pcb_W = Nothing
            _UsrCad_pcb_W = Nothing
            _DataCad_pcb_W = Nothing
            _CobCompartilhada_pcb_W = Nothing
            ' Config01_pcb to Config04_pcb have getters only on TearOffWhereParameter and
            ' AggregateClause here, but their where caches are still cleared so every column
            ' resets together.
            _Config01_pcb_W = Nothing
            _Config02_pcb_W = Nothing
            _Config03_pcb_W = Nothing
            _Config04_pcb_W = Nothing
            _Config05_pcb_W = Nothing
            _Config06_pcb_W = Nothing
            _Config07_pcb_W = Nothing
            _Config08_pcb_W = Nothing
            _GeraArqAux_pcb_W = Nothing
            _ImprimirBoleto_pcb_W = Nothing
            _NumMensMbl_pcb_W = Nothing
            _NumMensImpMbl_pcb_W = Nothing
            _EmpAlterRemessa_pcb_W = Nothing
            _CedenteRemessa_pcb_W = Nothing
            _Config09_pcb_W = Nothing
            _Config10_pcb_W = Nothing
            _Config11_pcb_W = Nothing
            _Config12_pcb_W = Nothing
            _UsarIntermediarioDigital_pcb_W = Nothing
            _BoletoHibrido_pcb_W = Nothing
            ' The flush removes the conditions already registered. Clearing only the caches would
            ' leave those old conditions in the query, and new reads would add second copies
            ' beside them.
            Me._entity.Query.FlushWhereParameters()

        End Sub


    End Class


    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Lazily cached aggregate parameter for Empresa_pcb. The first read takes it from TearOff
        ''' and stores it, and later reads return the same instance, so settings made on it persist
        ''' between accesses.
        ''' </summary>
        Public ReadOnly Property Empresa_pcb() As AggregateParameter
            Get
                ' Nothing marks a column that has not yet been requested on this clause. There is
                ' no reset method in this class, so once set the field keeps its parameter for the
                ' life of the clause.
                If _Empresa_pcb_W Is Nothing Then
                    ' The tear-off is created on first use by the TearOff property below, so the
                    ' first column read also builds the tear-off.
                    _Empresa_pcb_W = TearOff.Empresa_pcb
                End If
                Return _Empresa_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache for Num_pcb: one TearOff call, then the stored instance on every later
        ''' read.
        ''' </summary>
        Public ReadOnly Property Num_pcb() As AggregateParameter
            Get
                If _Num_pcb_W Is Nothing Then
                    _Num_pcb_W = TearOff.Num_pcb
                End If
                Return _Num_pcb_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pcb() As AggregateParameter
            Get
                If _Anexos_pcb_W Is Nothing Then
                    _Anexos_pcb_W = TearOff.Anexos_pcb
                End If
                Return _Anexos_pcb_W
            End Get
        End Property

        Public ReadOnly Property Descr_pcb() As AggregateParameter
            Get
                If _Descr_pcb_W Is Nothing Then
                    _Descr_pcb_W = TearOff.Descr_pcb
                End If
                Return _Descr_pcb_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_pcb() As AggregateParameter
            Get
                If _NumeroBanco_pcb_W Is Nothing Then
                    _NumeroBanco_pcb_W = TearOff.NumeroBanco_pcb
                End If
                Return _NumeroBanco_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the ContaBanco_pcb aggregate parameter after its first read.
        ''' </summary>
        Public ReadOnly Property ContaBanco_pcb() As AggregateParameter
            Get
                If _ContaBanco_pcb_W Is Nothing Then
                    _ContaBanco_pcb_W = TearOff.ContaBanco_pcb
                End If
                Return _ContaBanco_pcb_W
            End Get
        End Property

        Public ReadOnly Property AtInat_pcb() As AggregateParameter
            Get
                If _AtInat_pcb_W Is Nothing Then
                    _AtInat_pcb_W = TearOff.AtInat_pcb
                End If
                Return _AtInat_pcb_W
            End Get
        End Property

        Public ReadOnly Property BancoCbc_pcb() As AggregateParameter
            Get
                If _BancoCbc_pcb_W Is Nothing Then
                    _BancoCbc_pcb_W = TearOff.BancoCbc_pcb
                End If
                Return _BancoCbc_pcb_W
            End Get
        End Property

        Public ReadOnly Property TipoCobrancaCbc_pcb() As AggregateParameter
            Get
                If _TipoCobrancaCbc_pcb_W Is Nothing Then
                    _TipoCobrancaCbc_pcb_W = TearOff.TipoCobrancaCbc_pcb
                End If
                Return _TipoCobrancaCbc_pcb_W
            End Get
        End Property

        Public ReadOnly Property CarteiraCbc_pcb() As AggregateParameter
            Get
                If _CarteiraCbc_pcb_W Is Nothing Then
                    _CarteiraCbc_pcb_W = TearOff.CarteiraCbc_pcb
                End If
                Return _CarteiraCbc_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the UsrCad_pcb aggregate parameter; TearOff is called once per clause instance.
        ''' </summary>
        Public ReadOnly Property UsrCad_pcb() As AggregateParameter
            Get
                If _UsrCad_pcb_W Is Nothing Then
                    _UsrCad_pcb_W = TearOff.UsrCad_pcb
                End If
                Return _UsrCad_pcb_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pcb() As AggregateParameter
            Get
                If _DataCad_pcb_W Is Nothing Then
                    _DataCad_pcb_W = TearOff.DataCad_pcb
                End If
                Return _DataCad_pcb_W
            End Get
        End Property

        Public ReadOnly Property CobCompartilhada_pcb() As AggregateParameter
            Get
                If _CobCompartilhada_pcb_W Is Nothing Then
                    _CobCompartilhada_pcb_W = TearOff.CobCompartilhada_pcb
                End If
                Return _CobCompartilhada_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Config01_pcb aggregate parameter, fetched from TearOff on first read.
        ''' </summary>
        Public ReadOnly Property Config01_pcb() As AggregateParameter
            Get
                If _Config01_pcb_W Is Nothing Then
                    _Config01_pcb_W = TearOff.Config01_pcb
                End If
                Return _Config01_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached aggregate property shown, for Config02_pcb; it follows the same first-read
        ''' pattern.
        ''' </summary>
        Public ReadOnly Property Config02_pcb() As AggregateParameter
            Get
                If _Config02_pcb_W Is Nothing Then
                    _Config02_pcb_W = TearOff.Config02_pcb
                End If
                Return _Config02_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' One backing field per column, each starting as Nothing so its property knows it has not
        ''' fetched a parameter yet. Fields exist for every column, including those whose properties
        ''' are not in this part of the class.
        ''' </summary>
        Private _Empresa_pcb_W As AggregateParameter = Nothing
        Private _Num_pcb_W As AggregateParameter = Nothing
        Private _Anexos_pcb_W As AggregateParameter = Nothing
        Private _Descr_pcb_W As AggregateParameter = Nothing
        Private _NumeroBanco_pcb_W As AggregateParameter = Nothing
        Private _ContaBanco_pcb_W As AggregateParameter = Nothing
        Private _AtInat_pcb_W As AggregateParameter = Nothing
        Private _BancoCbc_pcb_W As AggregateParameter = Nothing
        Private _TipoCobrancaCbc_pcb_W As AggregateParameter = Nothing
        Private _CarteiraCbc_pcb_W As AggregateParameter = Nothing
        Private _UsrCad_pcb_W As AggregateParameter = Nothing
        Private _DataCad_pcb_W As AggregateParameter = Nothing
        Private _CobCompartilhada_pcb_W As AggregateParameter = Nothing
        Private _Config01_pcb_W As AggregateParameter = Nothing
        Private _Config02_pcb_W As AggregateParameter = Nothing
        Private _Config03_pcb_W As AggregateParameter = Nothing
        Private _Config04_pcb_W As AggregateParameter = Nothing
        Private _Config05_pcb_W As AggregateParameter = Nothing
        Private _Config06_pcb_W As AggregateParameter = Nothing
        Private _Config07_pcb_W As AggregateParameter = Nothing
        Private _Config08_pcb_W As AggregateParameter = Nothing
        Private _GeraArqAux_pcb_W As AggregateParameter = Nothing
        Private _ImprimirBoleto_pcb_W As AggregateParameter = Nothing
        Private _NumMensMbl_pcb_W As AggregateParameter = Nothing
        Private _NumMensImpMbl_pcb_W As AggregateParameter = Nothing
        Private _EmpAlterRemessa_pcb_W As AggregateParameter = Nothing
        Private _CedenteRemessa_pcb_W As AggregateParameter = Nothing
        Private _Config09_pcb_W As AggregateParameter = Nothing
        Private _Config10_pcb_W As AggregateParameter = Nothing
        Private _Config11_pcb_W As AggregateParameter = Nothing
        Private _Config12_pcb_W As AggregateParameter = Nothing
        Private _UsarIntermediarioDigital_pcb_W As AggregateParameter = Nothing
        Private _BoletoHibrido_pcb_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The business entity this clause was built for, kept for the lifetime of the clause.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Only stores the entity. No tear-off or parameter is created until a property is read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the TearOffAggregateParameter on first access, passing this clause, and reuses
        ''' it afterwards, so every column property shares one tear-off per clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The Nothing check makes creation happen once per clause instance.
                If _tearOff Is Nothing Then
                    ' The tear-off receives this clause itself, so what it produces is tied to
                    ' this clause.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Backing field for TearOff, left as Nothing until the property's first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class


#End Region

End Class
