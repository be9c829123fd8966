' Wraps one database table as a typed entity over a loaded ADO row set. Typed and string
' properties read and write columns of the current row. Where, Aggregate and Joins build
' conditions into the entity's Query, and GetInsertCommand, GetUpdateCommand and GetDeleteCommand
' give the base class ADO text commands. Rows come in through LoadAll or LoadByPrimaryKey, the
' cursor is placed with Item or FindByPrimaryKey, and CodigoServicoFiscalPessoaInfo objects carry
' values in through AddNew(info), Insert, Alter and Delete, and out through GetInfoData.
' ColumnNames and the "@" names in Parameters must match, and the append order in CreateParameters
' fixes the column and marker order of both INSERT and UPDATE. QuerySource is set once in the
' constructor and names the table in every load and command, while the clause objects and their
' per-column caches are created on first use and live as long as the entity.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit base for the CodigoServicoFiscalPessoa table. It provides typed and string
''' column access, the Where, Aggregate and Joins query builders, the INSERT, UPDATE and DELETE
''' command builders, and add, alter and delete methods driven by CodigoServicoFiscalPessoaInfo
''' objects.
''' </summary>
Public MustInherit Class _CodigoServicoFiscalPessoa
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. On every typed read or write, the slot is handed to
    ''' GetField together with the column name. All slots start as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' The class is MustInherit, so this constructor runs only as part of a derived class's
    ''' construction, and always before the derived constructor body. QuerySource is therefore
    ''' already set when any derived code first builds a query or a command.
    ''' </summary>
    Public Sub New()
        ' Every statement built here reads QuerySource when it runs: LoadAll,
        ' LoadByPrimaryKey, INSERT, DELETE and each where parameter. The join tear-offs carry
        ' the literal "CodigoServicoFiscalPessoa" instead, so the two must stay equal.
        Me.QuerySource = "CodigoServicoFiscalPessoa"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' ComVisible(False) keeps this builder out of the COM type library. COM clients get column
    ''' names through ColumnNamesCOM instead.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Every condition this clause creates, and the flush in WhereClauseReset, go through this
        ''' one entity's Query. A WhereClause therefore never feeds conditions into the query of a
        ''' different entity, even when several entities are alive at once.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused. It holds only the link back to this clause, no
        ''' column state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One TearOffWhereParameter serves the whole clause. Its only state is the link
                ' back to the clause, so the caching properties and any direct caller of TearOff
                ' can share it without affecting each other.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reaches the entity only through this clause, so conditions added here
            ''' land on the same Query, under the same QuerySource, as those the clause's caching
            ''' properties add.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCsf_csfp() As WhereParameter
                Get
                    ' Every read builds a new WhereParameter and registers it with the query,
                    ' so reading this twice adds two conditions on the same column. That is
                    ' how one column gets filtered more than once, for example with a lower
                    ' and an upper bound. The caching properties on WhereClause give only one
                    ' condition per column. A new condition starts as Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCsf_csfp, Parameters.NumCsf_csfp, WhereParameter.Operand.Equal)
                    ' Registers the condition under the QuerySource current at this moment.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodPes_csfp is the second key column. An Equal condition here combined with one on
            ''' NumCsf_csfp narrows the result to the rows of a single key pair, the same pair
            ''' LoadByPrimaryKey selects.
            ''' </summary>
            Public ReadOnly Property CodPes_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_csfp, Parameters.CodPes_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Porc columns are paired with the adDouble parameter from Parameters, so the compared
            ''' value is typed as a Double. Apart from the type, the steps match NumCsf_csfp: build,
            ''' register under QuerySource, return.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoISS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoISS_csfp, Parameters.PorcBaseCalculoISS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcISS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcISS_csfp, Parameters.PorcISS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Deduzir and Reter columns are paired with the Bit parameter, so the condition
            ''' compares a Boolean flag. As with every tear-off property, each read registers one
            ''' more condition on the query.
            ''' </summary>
            Public ReadOnly Property DeduzirNfISS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfISS_csfp, Parameters.DeduzirNfISS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoIRRF_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoIRRF_csfp, Parameters.PorcBaseCalculoIRRF_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIRRF_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIRRF_csfp, Parameters.PorcIRRF_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfIRRF_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfIRRF_csfp, Parameters.DeduzirNfIRRF_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ReterINSSMenorQueMinimo_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ReterINSSMenorQueMinimo_csfp, Parameters.ReterINSSMenorQueMinimo_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoINSS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoINSS_csfp, Parameters.PorcBaseCalculoINSS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcINSS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcINSS_csfp, Parameters.PorcINSS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfINSS_csfp, Parameters.DeduzirNfINSS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoPIS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoPIS_csfp, Parameters.PorcBaseCalculoPIS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPIS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcPIS_csfp, Parameters.PorcPIS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfPIS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfPIS_csfp, Parameters.DeduzirNfPIS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCOFINS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoCOFINS_csfp, Parameters.PorcBaseCalculoCOFINS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCOFINS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCOFINS_csfp, Parameters.PorcCOFINS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCOFINS_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfCOFINS_csfp, Parameters.DeduzirNfCOFINS_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCSLL_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoCSLL_csfp, Parameters.PorcBaseCalculoCSLL_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCSLL_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCSLL_csfp, Parameters.PorcCSLL_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCSLL_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfCSLL_csfp, Parameters.DeduzirNfCSLL_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoINSSAdicional_csfp, Parameters.PorcBaseCalculoINSSAdicional_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcINSSAdicional_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcINSSAdicional_csfp, Parameters.PorcINSSAdicional_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSSAdicional_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfINSSAdicional_csfp, Parameters.DeduzirNfINSSAdicional_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoINSSAdicional_csfp is paired with the TinyInt parameter, the same pairing its
            ''' Byte property uses, so any value compared here lies between 0 and 255.
            ''' </summary>
            Public ReadOnly Property TipoINSSAdicional_csfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoINSSAdicional_csfp, Parameters.TipoINSSAdicional_csfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and never replaced, so every property of this tear-off
            ''' registers on the entity its clause was built for.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property NumCsf_csfp() As WhereParameter
            Get
                ' Caches the first tear-off result, so repeated reads of this column return
                ' the same registered condition instead of adding new ones. The cache lasts
                ' until WhereClauseReset, and every column property below follows the same
                ' pattern.
                If _NumCsf_csfp_W Is Nothing Then
                    _NumCsf_csfp_W = TearOff.NumCsf_csfp
                End If
                Return _NumCsf_csfp_W
            End Get
        End Property

        ''' <summary>
        ''' The returned condition filters on CodPes_csfp alone. Because the key is the pair, that
        ''' can match rows with several different NumCsf_csfp values.
        ''' </summary>
        Public ReadOnly Property CodPes_csfp() As WhereParameter
            Get
                If _CodPes_csfp_W Is Nothing Then
                    _CodPes_csfp_W = TearOff.CodPes_csfp
                End If
                Return _CodPes_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoISS_csfp() As WhereParameter
            Get
                If _PorcBaseCalculoISS_csfp_W Is Nothing Then
                    _PorcBaseCalculoISS_csfp_W = TearOff.PorcBaseCalculoISS_csfp
                End If
                Return _PorcBaseCalculoISS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcISS_csfp() As WhereParameter
            Get
                If _PorcISS_csfp_W Is Nothing Then
                    _PorcISS_csfp_W = TearOff.PorcISS_csfp
                End If
                Return _PorcISS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfISS_csfp() As WhereParameter
            Get
                If _DeduzirNfISS_csfp_W Is Nothing Then
                    _DeduzirNfISS_csfp_W = TearOff.DeduzirNfISS_csfp
                End If
                Return _DeduzirNfISS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoIRRF_csfp() As WhereParameter
            Get
                If _PorcBaseCalculoIRRF_csfp_W Is Nothing Then
                    _PorcBaseCalculoIRRF_csfp_W = TearOff.PorcBaseCalculoIRRF_csfp
                End If
                Return _PorcBaseCalculoIRRF_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcIRRF_csfp() As WhereParameter
            Get
                If _PorcIRRF_csfp_W Is Nothing Then
                    _PorcIRRF_csfp_W = TearOff.PorcIRRF_csfp
                End If
                Return _PorcIRRF_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfIRRF_csfp() As WhereParameter
            Get
                If _DeduzirNfIRRF_csfp_W Is Nothing Then
                    _DeduzirNfIRRF_csfp_W = TearOff.DeduzirNfIRRF_csfp
                End If
                Return _DeduzirNfIRRF_csfp_W
            End Get
        End Property

        Public ReadOnly Property ReterINSSMenorQueMinimo_csfp() As WhereParameter
            Get
                If _ReterINSSMenorQueMinimo_csfp_W Is Nothing Then
                    _ReterINSSMenorQueMinimo_csfp_W = TearOff.ReterINSSMenorQueMinimo_csfp
                End If
                Return _ReterINSSMenorQueMinimo_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSS_csfp() As WhereParameter
            Get
                If _PorcBaseCalculoINSS_csfp_W Is Nothing Then
                    _PorcBaseCalculoINSS_csfp_W = TearOff.PorcBaseCalculoINSS_csfp
                End If
                Return _PorcBaseCalculoINSS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcINSS_csfp() As WhereParameter
            Get
                If _PorcINSS_csfp_W Is Nothing Then
                    _PorcINSS_csfp_W = TearOff.PorcINSS_csfp
                End If
                Return _PorcINSS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_csfp() As WhereParameter
            Get
                If _DeduzirNfINSS_csfp_W Is Nothing Then
                    _DeduzirNfINSS_csfp_W = TearOff.DeduzirNfINSS_csfp
                End If
                Return _DeduzirNfINSS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoPIS_csfp() As WhereParameter
            Get
                If _PorcBaseCalculoPIS_csfp_W Is Nothing Then
                    _PorcBaseCalculoPIS_csfp_W = TearOff.PorcBaseCalculoPIS_csfp
                End If
                Return _PorcBaseCalculoPIS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcPIS_csfp() As WhereParameter
            Get
                If _PorcPIS_csfp_W Is Nothing Then
                    _PorcPIS_csfp_W = TearOff.PorcPIS_csfp
                End If
                Return _PorcPIS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfPIS_csfp() As WhereParameter
            Get
                If _DeduzirNfPIS_csfp_W Is Nothing Then
                    _DeduzirNfPIS_csfp_W = TearOff.DeduzirNfPIS_csfp
                End If
                Return _DeduzirNfPIS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCOFINS_csfp() As WhereParameter
            Get
                If _PorcBaseCalculoCOFINS_csfp_W Is Nothing Then
                    _PorcBaseCalculoCOFINS_csfp_W = TearOff.PorcBaseCalculoCOFINS_csfp
                End If
                Return _PorcBaseCalculoCOFINS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcCOFINS_csfp() As WhereParameter
            Get
                If _PorcCOFINS_csfp_W Is Nothing Then
                    _PorcCOFINS_csfp_W = TearOff.PorcCOFINS_csfp
                End If
                Return _PorcCOFINS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCOFINS_csfp() As WhereParameter
            Get
                If _DeduzirNfCOFINS_csfp_W Is Nothing Then
                    _DeduzirNfCOFINS_csfp_W = TearOff.DeduzirNfCOFINS_csfp
                End If
                Return _DeduzirNfCOFINS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCSLL_csfp() As WhereParameter
            Get
                If _PorcBaseCalculoCSLL_csfp_W Is Nothing Then
                    _PorcBaseCalculoCSLL_csfp_W = TearOff.PorcBaseCalculoCSLL_csfp
                End If
                Return _PorcBaseCalculoCSLL_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcCSLL_csfp() As WhereParameter
            Get
                If _PorcCSLL_csfp_W Is Nothing Then
                    _PorcCSLL_csfp_W = TearOff.PorcCSLL_csfp
                End If
                Return _PorcCSLL_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCSLL_csfp() As WhereParameter
            Get
                If _DeduzirNfCSLL_csfp_W Is Nothing Then
                    _DeduzirNfCSLL_csfp_W = TearOff.DeduzirNfCSLL_csfp
                End If
                Return _DeduzirNfCSLL_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfp() As WhereParameter
            Get
                If _PorcBaseCalculoINSSAdicional_csfp_W Is Nothing Then
                    _PorcBaseCalculoINSSAdicional_csfp_W = TearOff.PorcBaseCalculoINSSAdicional_csfp
                End If
                Return _PorcBaseCalculoINSSAdicional_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcINSSAdicional_csfp() As WhereParameter
            Get
                If _PorcINSSAdicional_csfp_W Is Nothing Then
                    _PorcINSSAdicional_csfp_W = TearOff.PorcINSSAdicional_csfp
                End If
                Return _PorcINSSAdicional_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSSAdicional_csfp() As WhereParameter
            Get
                If _DeduzirNfINSSAdicional_csfp_W Is Nothing Then
                    _DeduzirNfINSSAdicional_csfp_W = TearOff.DeduzirNfINSSAdicional_csfp
                End If
                Return _DeduzirNfINSSAdicional_csfp_W
            End Get
        End Property

        ''' <summary>
        ''' A column added to this clause needs four pieces: a tear-off property, a cache field, a
        ''' caching property like this one and a line in WhereClauseReset. A cache left out of the
        ''' reset would keep handing back a condition that the flush has already removed from the
        ''' query.
        ''' </summary>
        Public ReadOnly Property TipoINSSAdicional_csfp() As WhereParameter
            Get
                If _TipoINSSAdicional_csfp_W Is Nothing Then
                    _TipoINSSAdicional_csfp_W = TearOff.TipoINSSAdicional_csfp
                End If
                Return _TipoINSSAdicional_csfp_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves of the reset are needed. Clearing the caches without flushing leaves the
        ''' old conditions in the query. Flushing without clearing the caches makes the next
        ''' read hand back an object that has left the query and is never registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' With every cache set to Nothing, the next read of any column goes back through
            ' TearOff and registers a fresh condition. The caches are cleared before the flush,
            ' but both steps finish before the method returns, so callers see the two together.
            _NumCsf_csfp_W = Nothing
            _CodPes_csfp_W = Nothing
            _PorcBaseCalculoISS_csfp_W = Nothing
            _PorcISS_csfp_W = Nothing
            _DeduzirNfISS_csfp_W = Nothing
            _PorcBaseCalculoIRRF_csfp_W = Nothing
            _PorcIRRF_csfp_W = Nothing
            _DeduzirNfIRRF_csfp_W = Nothing
            _ReterINSSMenorQueMinimo_csfp_W = Nothing
            _PorcBaseCalculoINSS_csfp_W = Nothing
            _PorcINSS_csfp_W = Nothing
            _DeduzirNfINSS_csfp_W = Nothing
            _PorcBaseCalculoPIS_csfp_W = Nothing
            _PorcPIS_csfp_W = Nothing
            _DeduzirNfPIS_csfp_W = Nothing
            _PorcBaseCalculoCOFINS_csfp_W = Nothing
            _PorcCOFINS_csfp_W = Nothing
            _DeduzirNfCOFINS_csfp_W = Nothing
            _PorcBaseCalculoCSLL_csfp_W = Nothing
            _PorcCSLL_csfp_W = Nothing
            _DeduzirNfCSLL_csfp_W = Nothing
            _PorcBaseCalculoINSSAdicional_csfp_W = Nothing
            _PorcINSSAdicional_csfp_W = Nothing
            _DeduzirNfINSSAdicional_csfp_W = Nothing
            _TipoINSSAdicional_csfp_W = Nothing
            ' Conditions added directly through TearOff are held in no cache here, so this flush
            ' is the only shown way of removing them from the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache per column, each Nothing until its property is first read. The getters treat
        ''' Nothing as meaning that no condition has yet been registered for that column.
        ''' </summary>
        Private _NumCsf_csfp_W As WhereParameter = Nothing
        Private _CodPes_csfp_W As WhereParameter = Nothing
        Private _PorcBaseCalculoISS_csfp_W As WhereParameter = Nothing
        Private _PorcISS_csfp_W As WhereParameter = Nothing
        Private _DeduzirNfISS_csfp_W As WhereParameter = Nothing
        Private _PorcBaseCalculoIRRF_csfp_W As WhereParameter = Nothing
        Private _PorcIRRF_csfp_W As WhereParameter = Nothing
        Private _DeduzirNfIRRF_csfp_W As WhereParameter = Nothing
        Private _ReterINSSMenorQueMinimo_csfp_W As WhereParameter = Nothing
        Private _PorcBaseCalculoINSS_csfp_W As WhereParameter = Nothing
        Private _PorcINSS_csfp_W As WhereParameter = Nothing
        Private _DeduzirNfINSS_csfp_W As WhereParameter = Nothing
        Private _PorcBaseCalculoPIS_csfp_W As WhereParameter = Nothing
        Private _PorcPIS_csfp_W As WhereParameter = Nothing
        Private _DeduzirNfPIS_csfp_W As WhereParameter = Nothing
        Private _PorcBaseCalculoCOFINS_csfp_W As WhereParameter = Nothing
        Private _PorcCOFINS_csfp_W As WhereParameter = Nothing
        Private _DeduzirNfCOFINS_csfp_W As WhereParameter = Nothing
        Private _PorcBaseCalculoCSLL_csfp_W As WhereParameter = Nothing
        Private _PorcCSLL_csfp_W As WhereParameter = Nothing
        Private _DeduzirNfCSLL_csfp_W As WhereParameter = Nothing
        Private _PorcBaseCalculoINSSAdicional_csfp_W As WhereParameter = Nothing
        Private _PorcINSSAdicional_csfp_W As WhereParameter = Nothing
        Private _DeduzirNfINSSAdicional_csfp_W As WhereParameter = Nothing
        Private _TipoINSSAdicional_csfp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set only in the constructor. Every condition and the flush in WhereClauseReset reach the
        ''' query through this field.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read, then kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use, with one WhereClause per entity. Conditions added through it stay
    ''' in the query until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Built on first read and kept. Later reads return the same object, so its caches, and
            ' the conditions they point to, are shared by every caller of Where on this entity.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Never replaced once built. Only the conditions inside it are cleared, through
    ''' WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same shape as WhereClause, but for aggregate parameters. The TearOff adds a new
    ''' aggregate on every read, while the clause properties cache one per column.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Holds the entity whose Query receives every aggregate. Unlike where conditions,
        ''' aggregates are added to the Query with no QuerySource argument.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' A single stateless tear-off per clause, shared by the caching properties and by
                ' direct callers, as in WhereClause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The tear-off reaches the entity only through this clause, so its aggregates go to
            ''' the same Query as the clause's cached ones.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCsf_csfp() As AggregateParameter
                Get
                    ' Every read adds a new AggregateParameter for the column to the query, so
                    ' reading it twice adds it twice.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumCsf_csfp, Parameters.NumCsf_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodPes_csfp() As AggregateParameter
                Get
                    ' No operand is passed here. An aggregate is built from the column name and
                    ' its typed parameter only, and a later read of this property adds another one
                    ' for the same column.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_csfp, Parameters.CodPes_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoISS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoISS_csfp, Parameters.PorcBaseCalculoISS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcISS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcISS_csfp, Parameters.PorcISS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DeduzirNfISS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfISS_csfp, Parameters.DeduzirNfISS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoIRRF_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoIRRF_csfp, Parameters.PorcBaseCalculoIRRF_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcIRRF_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcIRRF_csfp, Parameters.PorcIRRF_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DeduzirNfIRRF_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfIRRF_csfp, Parameters.DeduzirNfIRRF_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ReterINSSMenorQueMinimo_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ReterINSSMenorQueMinimo_csfp, Parameters.ReterINSSMenorQueMinimo_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoINSS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoINSS_csfp, Parameters.PorcBaseCalculoINSS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcINSS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcINSS_csfp, Parameters.PorcINSS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfINSS_csfp, Parameters.DeduzirNfINSS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoPIS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoPIS_csfp, Parameters.PorcBaseCalculoPIS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcPIS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcPIS_csfp, Parameters.PorcPIS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DeduzirNfPIS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfPIS_csfp, Parameters.DeduzirNfPIS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCOFINS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoCOFINS_csfp, Parameters.PorcBaseCalculoCOFINS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcCOFINS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcCOFINS_csfp, Parameters.PorcCOFINS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCOFINS_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfCOFINS_csfp, Parameters.DeduzirNfCOFINS_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCSLL_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoCSLL_csfp, Parameters.PorcBaseCalculoCSLL_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcCSLL_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcCSLL_csfp, Parameters.PorcCSLL_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCSLL_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfCSLL_csfp, Parameters.DeduzirNfCSLL_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoINSSAdicional_csfp, Parameters.PorcBaseCalculoINSSAdicional_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property PorcINSSAdicional_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.PorcINSSAdicional_csfp, Parameters.PorcINSSAdicional_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSSAdicional_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfINSSAdicional_csfp, Parameters.DeduzirNfINSSAdicional_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoINSSAdicional_csfp() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.TipoINSSAdicional_csfp, Parameters.TipoINSSAdicional_csfp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor, so every aggregate this tear-off adds belongs to the
            ''' entity of its clause.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property NumCsf_csfp() As AggregateParameter
            Get
                ' Cached until AggregateClauseReset, so repeated reads reuse one registered
                ' aggregate. Every column property below follows the same pattern.
                If _NumCsf_csfp_W Is Nothing Then
                    _NumCsf_csfp_W = TearOff.NumCsf_csfp
                End If
                Return _NumCsf_csfp_W
            End Get
        End Property

        Public ReadOnly Property CodPes_csfp() As AggregateParameter
            Get
                If _CodPes_csfp_W Is Nothing Then
                    _CodPes_csfp_W = TearOff.CodPes_csfp
                End If
                Return _CodPes_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoISS_csfp() As AggregateParameter
            Get
                If _PorcBaseCalculoISS_csfp_W Is Nothing Then
                    _PorcBaseCalculoISS_csfp_W = TearOff.PorcBaseCalculoISS_csfp
                End If
                Return _PorcBaseCalculoISS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcISS_csfp() As AggregateParameter
            Get
                If _PorcISS_csfp_W Is Nothing Then
                    _PorcISS_csfp_W = TearOff.PorcISS_csfp
                End If
                Return _PorcISS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfISS_csfp() As AggregateParameter
            Get
                If _DeduzirNfISS_csfp_W Is Nothing Then
                    _DeduzirNfISS_csfp_W = TearOff.DeduzirNfISS_csfp
                End If
                Return _DeduzirNfISS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoIRRF_csfp() As AggregateParameter
            Get
                If _PorcBaseCalculoIRRF_csfp_W Is Nothing Then
                    _PorcBaseCalculoIRRF_csfp_W = TearOff.PorcBaseCalculoIRRF_csfp
                End If
                Return _PorcBaseCalculoIRRF_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcIRRF_csfp() As AggregateParameter
            Get
                If _PorcIRRF_csfp_W Is Nothing Then
                    _PorcIRRF_csfp_W = TearOff.PorcIRRF_csfp
                End If
                Return _PorcIRRF_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfIRRF_csfp() As AggregateParameter
            Get
                If _DeduzirNfIRRF_csfp_W Is Nothing Then
                    _DeduzirNfIRRF_csfp_W = TearOff.DeduzirNfIRRF_csfp
                End If
                Return _DeduzirNfIRRF_csfp_W
            End Get
        End Property

        Public ReadOnly Property ReterINSSMenorQueMinimo_csfp() As AggregateParameter
            Get
                If _ReterINSSMenorQueMinimo_csfp_W Is Nothing Then
                    _ReterINSSMenorQueMinimo_csfp_W = TearOff.ReterINSSMenorQueMinimo_csfp
                End If
                Return _ReterINSSMenorQueMinimo_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSS_csfp() As AggregateParameter
            Get
                If _PorcBaseCalculoINSS_csfp_W Is Nothing Then
                    _PorcBaseCalculoINSS_csfp_W = TearOff.PorcBaseCalculoINSS_csfp
                End If
                Return _PorcBaseCalculoINSS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcINSS_csfp() As AggregateParameter
            Get
                If _PorcINSS_csfp_W Is Nothing Then
                    _PorcINSS_csfp_W = TearOff.PorcINSS_csfp
                End If
                Return _PorcINSS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_csfp() As AggregateParameter
            Get
                If _DeduzirNfINSS_csfp_W Is Nothing Then
                    _DeduzirNfINSS_csfp_W = TearOff.DeduzirNfINSS_csfp
                End If
                Return _DeduzirNfINSS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoPIS_csfp() As AggregateParameter
            Get
                If _PorcBaseCalculoPIS_csfp_W Is Nothing Then
                    _PorcBaseCalculoPIS_csfp_W = TearOff.PorcBaseCalculoPIS_csfp
                End If
                Return _PorcBaseCalculoPIS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcPIS_csfp() As AggregateParameter
            Get
                If _PorcPIS_csfp_W Is Nothing Then
                    _PorcPIS_csfp_W = TearOff.PorcPIS_csfp
                End If
                Return _PorcPIS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfPIS_csfp() As AggregateParameter
            Get
                If _DeduzirNfPIS_csfp_W Is Nothing Then
                    _DeduzirNfPIS_csfp_W = TearOff.DeduzirNfPIS_csfp
                End If
                Return _DeduzirNfPIS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCOFINS_csfp() As AggregateParameter
            Get
                If _PorcBaseCalculoCOFINS_csfp_W Is Nothing Then
                    _PorcBaseCalculoCOFINS_csfp_W = TearOff.PorcBaseCalculoCOFINS_csfp
                End If
                Return _PorcBaseCalculoCOFINS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcCOFINS_csfp() As AggregateParameter
            Get
                If _PorcCOFINS_csfp_W Is Nothing Then
                    _PorcCOFINS_csfp_W = TearOff.PorcCOFINS_csfp
                End If
                Return _PorcCOFINS_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCOFINS_csfp() As AggregateParameter
            Get
                If _DeduzirNfCOFINS_csfp_W Is Nothing Then
                    _DeduzirNfCOFINS_csfp_W = TearOff.DeduzirNfCOFINS_csfp
                End If
                Return _DeduzirNfCOFINS_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCSLL_csfp() As AggregateParameter
            Get
                If _PorcBaseCalculoCSLL_csfp_W Is Nothing Then
                    _PorcBaseCalculoCSLL_csfp_W = TearOff.PorcBaseCalculoCSLL_csfp
                End If
                Return _PorcBaseCalculoCSLL_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcCSLL_csfp() As AggregateParameter
            Get
                If _PorcCSLL_csfp_W Is Nothing Then
                    _PorcCSLL_csfp_W = TearOff.PorcCSLL_csfp
                End If
                Return _PorcCSLL_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCSLL_csfp() As AggregateParameter
            Get
                If _DeduzirNfCSLL_csfp_W Is Nothing Then
                    _DeduzirNfCSLL_csfp_W = TearOff.DeduzirNfCSLL_csfp
                End If
                Return _DeduzirNfCSLL_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfp() As AggregateParameter
            Get
                If _PorcBaseCalculoINSSAdicional_csfp_W Is Nothing Then
                    _PorcBaseCalculoINSSAdicional_csfp_W = TearOff.PorcBaseCalculoINSSAdicional_csfp
                End If
                Return _PorcBaseCalculoINSSAdicional_csfp_W
            End Get
        End Property

        Public ReadOnly Property PorcINSSAdicional_csfp() As AggregateParameter
            Get
                If _PorcINSSAdicional_csfp_W Is Nothing Then
                    _PorcINSSAdicional_csfp_W = TearOff.PorcINSSAdicional_csfp
                End If
                Return _PorcINSSAdicional_csfp_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSSAdicional_csfp() As AggregateParameter
            Get
                If _DeduzirNfINSSAdicional_csfp_W Is Nothing Then
                    _DeduzirNfINSSAdicional_csfp_W = TearOff.DeduzirNfINSSAdicional_csfp
                End If
                Return _DeduzirNfINSSAdicional_csfp_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached property. As with WhereClause, a new column also needs a cache field and
        ''' a line in AggregateClauseReset, or a flushed aggregate would still be returned from the
        ''' cache.
        ''' </summary>
        Public ReadOnly Property TipoINSSAdicional_csfp() As AggregateParameter
            Get
                If _TipoINSSAdicional_csfp_W Is Nothing Then
                    _TipoINSSAdicional_csfp_W = TearOff.TipoINSSAdicional_csfp
                End If
                Return _TipoINSSAdicional_csfp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate parameters. Doing only one of
        ''' the two leaves either stale aggregates in the query or cached objects that are no
        ''' longer part of it.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Each cache set to Nothing makes the next read of that column create and register a
            ' new aggregate through TearOff.
            _NumCsf_csfp_W = Nothing
            _CodPes_csfp_W = Nothing
            _PorcBaseCalculoISS_csfp_W = Nothing
            _PorcISS_csfp_W = Nothing
            _DeduzirNfISS_csfp_W = Nothing
            _PorcBaseCalculoIRRF_csfp_W = Nothing
            _PorcIRRF_csfp_W = Nothing
            _DeduzirNfIRRF_csfp_W = Nothing
            _ReterINSSMenorQueMinimo_csfp_W = Nothing
            _PorcBaseCalculoINSS_csfp_W = Nothing
            _PorcINSS_csfp_W = Nothing
            _DeduzirNfINSS_csfp_W = Nothing
            _PorcBaseCalculoPIS_csfp_W = Nothing
            _PorcPIS_csfp_W = Nothing
            _DeduzirNfPIS_csfp_W = Nothing
            _PorcBaseCalculoCOFINS_csfp_W = Nothing
            _PorcCOFINS_csfp_W = Nothing
            _DeduzirNfCOFINS_csfp_W = Nothing
            _PorcBaseCalculoCSLL_csfp_W = Nothing
            _PorcCSLL_csfp_W = Nothing
            _DeduzirNfCSLL_csfp_W = Nothing
            _PorcBaseCalculoINSSAdicional_csfp_W = Nothing
            _PorcINSSAdicional_csfp_W = Nothing
            _DeduzirNfINSSAdicional_csfp_W = Nothing
            _TipoINSSAdicional_csfp_W = Nothing
            ' Aggregates added directly through TearOff are held in no cache, so this flush is the
            ' only shown way of removing them from the query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One cache per column, Nothing until first read. The names end in _W like the where
        ''' caches, but these hold AggregateParameter objects.
        ''' </summary>
        Private _NumCsf_csfp_W As AggregateParameter = Nothing
        Private _CodPes_csfp_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoISS_csfp_W As AggregateParameter = Nothing
        Private _PorcISS_csfp_W As AggregateParameter = Nothing
        Private _DeduzirNfISS_csfp_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoIRRF_csfp_W As AggregateParameter = Nothing
        Private _PorcIRRF_csfp_W As AggregateParameter = Nothing
        Private _DeduzirNfIRRF_csfp_W As AggregateParameter = Nothing
        Private _ReterINSSMenorQueMinimo_csfp_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoINSS_csfp_W As AggregateParameter = Nothing
        Private _PorcINSS_csfp_W As AggregateParameter = Nothing
        Private _DeduzirNfINSS_csfp_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoPIS_csfp_W As AggregateParameter = Nothing
        Private _PorcPIS_csfp_W As AggregateParameter = Nothing
        Private _DeduzirNfPIS_csfp_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoCOFINS_csfp_W As AggregateParameter = Nothing
        Private _PorcCOFINS_csfp_W As AggregateParameter = Nothing
        Private _DeduzirNfCOFINS_csfp_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoCSLL_csfp_W As AggregateParameter = Nothing
        Private _PorcCSLL_csfp_W As AggregateParameter = Nothing
        Private _DeduzirNfCSLL_csfp_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoINSSAdicional_csfp_W As AggregateParameter = Nothing
        Private _PorcINSSAdicional_csfp_W As AggregateParameter = Nothing
        Private _DeduzirNfINSSAdicional_csfp_W As AggregateParameter = Nothing
        Private _TipoINSSAdicional_csfp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set only in the constructor. Every aggregate and the flush reach the query through it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first use, with one AggregateClause per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built on first read and kept. Every caller of Aggregate on this entity shares its
            ' caches.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' Never replaced once built. AggregateClauseReset clears what it holds.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Fill Methods"
    ''' <summary>
    ''' Adds an empty row with no key check. AddNew(info) below searches the loaded rows first.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Only delegates to the base. Because the method is Overrides, derived classes can
        ' override it again. AddNew(info) calls MyBase.AddNew directly, not Me.AddNew, so such an
        ' override is not run on that path.
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row with no filter and no parameters. Nothing is passed as the parameter
    ''' list.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The statement carries no parameters, so LoadFromSql gets Nothing instead of an empty
        ' list.
        Dim listParameters As ListDictionary = Nothing

        ' adCmdText sends the string as plain SQL text. The Boolean returned is LoadFromSql's own
        ' result, passed straight back.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads only the rows matching the pair (CodPes_csfp, NumCsf_csfp). The Boolean result
    ''' comes straight from LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_csfp As Integer, ByVal NumCsf_csfp As Integer) As Boolean
        ' Create the parameters
        Dim listParameters As ListDictionary = New ListDictionary()

        Dim wherePK As String = ""

        ' The list holds NumCsf_csfp before CodPes_csfp, which is the reverse of this method's
        ' argument order and of GetPrimaryKeyFields. Callers pass CodPes_csfp first.
        listParameters.Add(Parameters.NumCsf_csfp, NumCsf_csfp)
        listParameters.Add(Parameters.CodPes_csfp, CodPes_csfp)

        ' The text built from the parameter list starts the command, and the SELECT is
        ' appended after it in the same command text. The SELECT therefore has to be added
        ' with +=, never assigned with =.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)


        ' At this point wherePK is still empty, so this line ends the text with "WHERE " and
        ' adds no condition. The next line fills wherePK, and the LoadFromSql call appends it
        ' once. If the next line were moved above this one, the key condition would appear
        ' twice in the statement.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
        wherePK += Me.GetWherePrimaryKey()

        ' The same listParameters that produced the leading text is handed to LoadFromSql as well,
        ' so the call receives the key values together with the finished statement.
        Return Me.LoadFromSql(sql + wherePK, listParameters, CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "Query Building Methods"
    ''' <summary>
    ''' A Static local inside an instance method is kept per instance, so each entity creates at
    ''' most one CodigoServicoFiscalPessoaColumnNames and then reuses it.
    ''' </summary>
    Public Function ColumnNamesCOM() As CodigoServicoFiscalPessoaColumnNames
        Static objColumnNames As CodigoServicoFiscalPessoaColumnNames

        ' On the first call the local is Nothing and the object is created. Every later call on
        ' the same entity skips creation and returns that object.
        If objColumnNames Is Nothing Then
            objColumnNames = New CodigoServicoFiscalPessoaColumnNames
        End If

        Return objColumnNames
    End Function

#End Region

#Region "Columns' Attributes and Properties"

    ''' <summary>
    ''' Each typed accessor goes through GetField with its cached Field slot and the column
    ''' name. The Get and Set helpers fix the .NET type: Integer for the keys, Double for the
    ''' Porc columns, Boolean for the Deduzir and Reter flags, and Byte for
    ''' TipoINSSAdicional_csfp.
    ''' </summary>
    Public Overridable Property NumCsf_csfp() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumCsf_csfp, ColumnNames.NumCsf_csfp))
        End Get
        Set
            ' Reads and writes name the column by the same ColumnNames constant and the same slot,
            ' so both act on the same column of the current row.
            Me.SetInteger(Me.GetField(fields.NumCsf_csfp, ColumnNames.NumCsf_csfp), Value)
        End Set
    End Property

    Public Overridable Property CodPes_csfp() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.CodPes_csfp, ColumnNames.CodPes_csfp))
        End Get
        Set
            Me.SetInteger(Me.GetField(fields.CodPes_csfp, ColumnNames.CodPes_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoISS_csfp() As Double
        Get
            ' Porc columns go through GetDouble and SetDouble. Every Porc property below repeats
            ' this shape with its own slot and constant.
            Return Me.GetDouble(Me.GetField(fields.PorcBaseCalculoISS_csfp, ColumnNames.PorcBaseCalculoISS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcBaseCalculoISS_csfp, ColumnNames.PorcBaseCalculoISS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcISS_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcISS_csfp, ColumnNames.PorcISS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcISS_csfp, ColumnNames.PorcISS_csfp), Value)
        End Set
    End Property

    Public Overridable Property DeduzirNfISS_csfp() As Boolean
        Get
            ' Deduzir and Reter columns go through GetBoolean and SetBoolean, matching their Bit
            ' parameters in Parameters.
            Return Me.GetBoolean(Me.GetField(fields.DeduzirNfISS_csfp, ColumnNames.DeduzirNfISS_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.DeduzirNfISS_csfp, ColumnNames.DeduzirNfISS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoIRRF_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcBaseCalculoIRRF_csfp, ColumnNames.PorcBaseCalculoIRRF_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcBaseCalculoIRRF_csfp, ColumnNames.PorcBaseCalculoIRRF_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcIRRF_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcIRRF_csfp, ColumnNames.PorcIRRF_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcIRRF_csfp, ColumnNames.PorcIRRF_csfp), Value)
        End Set
    End Property

    Public Overridable Property DeduzirNfIRRF_csfp() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.DeduzirNfIRRF_csfp, ColumnNames.DeduzirNfIRRF_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.DeduzirNfIRRF_csfp, ColumnNames.DeduzirNfIRRF_csfp), Value)
        End Set
    End Property

    Public Overridable Property ReterINSSMenorQueMinimo_csfp() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.ReterINSSMenorQueMinimo_csfp, ColumnNames.ReterINSSMenorQueMinimo_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.ReterINSSMenorQueMinimo_csfp, ColumnNames.ReterINSSMenorQueMinimo_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoINSS_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcBaseCalculoINSS_csfp, ColumnNames.PorcBaseCalculoINSS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcBaseCalculoINSS_csfp, ColumnNames.PorcBaseCalculoINSS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcINSS_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcINSS_csfp, ColumnNames.PorcINSS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcINSS_csfp, ColumnNames.PorcINSS_csfp), Value)
        End Set
    End Property

    Public Overridable Property DeduzirNfINSS_csfp() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.DeduzirNfINSS_csfp, ColumnNames.DeduzirNfINSS_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.DeduzirNfINSS_csfp, ColumnNames.DeduzirNfINSS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoPIS_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcBaseCalculoPIS_csfp, ColumnNames.PorcBaseCalculoPIS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcBaseCalculoPIS_csfp, ColumnNames.PorcBaseCalculoPIS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcPIS_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcPIS_csfp, ColumnNames.PorcPIS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcPIS_csfp, ColumnNames.PorcPIS_csfp), Value)
        End Set
    End Property

    Public Overridable Property DeduzirNfPIS_csfp() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.DeduzirNfPIS_csfp, ColumnNames.DeduzirNfPIS_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.DeduzirNfPIS_csfp, ColumnNames.DeduzirNfPIS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoCOFINS_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcBaseCalculoCOFINS_csfp, ColumnNames.PorcBaseCalculoCOFINS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcBaseCalculoCOFINS_csfp, ColumnNames.PorcBaseCalculoCOFINS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcCOFINS_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcCOFINS_csfp, ColumnNames.PorcCOFINS_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcCOFINS_csfp, ColumnNames.PorcCOFINS_csfp), Value)
        End Set
    End Property

    Public Overridable Property DeduzirNfCOFINS_csfp() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.DeduzirNfCOFINS_csfp, ColumnNames.DeduzirNfCOFINS_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.DeduzirNfCOFINS_csfp, ColumnNames.DeduzirNfCOFINS_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoCSLL_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcBaseCalculoCSLL_csfp, ColumnNames.PorcBaseCalculoCSLL_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcBaseCalculoCSLL_csfp, ColumnNames.PorcBaseCalculoCSLL_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcCSLL_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcCSLL_csfp, ColumnNames.PorcCSLL_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcCSLL_csfp, ColumnNames.PorcCSLL_csfp), Value)
        End Set
    End Property

    Public Overridable Property DeduzirNfCSLL_csfp() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.DeduzirNfCSLL_csfp, ColumnNames.DeduzirNfCSLL_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.DeduzirNfCSLL_csfp, ColumnNames.DeduzirNfCSLL_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoINSSAdicional_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcBaseCalculoINSSAdicional_csfp, ColumnNames.PorcBaseCalculoINSSAdicional_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcBaseCalculoINSSAdicional_csfp, ColumnNames.PorcBaseCalculoINSSAdicional_csfp), Value)
        End Set
    End Property

    Public Overridable Property PorcINSSAdicional_csfp() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcINSSAdicional_csfp, ColumnNames.PorcINSSAdicional_csfp))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.PorcINSSAdicional_csfp, ColumnNames.PorcINSSAdicional_csfp), Value)
        End Set
    End Property

    Public Overridable Property DeduzirNfINSSAdicional_csfp() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.DeduzirNfINSSAdicional_csfp, ColumnNames.DeduzirNfINSSAdicional_csfp))
        End Get
        Set
            Me.SetBoolean(Me.GetField(fields.DeduzirNfINSSAdicional_csfp, ColumnNames.DeduzirNfINSSAdicional_csfp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter for this column, so the values it can hold run from 0
    ''' to 255.
    ''' </summary>
    Public Overridable Property TipoINSSAdicional_csfp() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.TipoINSSAdicional_csfp, ColumnNames.TipoINSSAdicional_csfp))
        End Get
        Set
            ' Value is already a Byte when it arrives, so the type itself holds it to 0 to 255
            ' before SetByte runs.
            Me.SetByte(Me.GetField(fields.TipoINSSAdicional_csfp, ColumnNames.TipoINSSAdicional_csfp), Value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' String view of the column. A NULL reads as String.Empty, and String.Empty writes NULL,
    ''' so the two round-trip. Any other text is converted by SetIntegerAsString and assigned
    ''' through the typed property. Example: setting s_NumCsf_csfp to "" makes the column NULL,
    ''' and reading it back gives "". Every s_ property below follows this rule with its own
    ''' conversion.
    ''' </summary>
    Public Overridable Property s_NumCsf_csfp() As String
        Get
            ' Checked before the typed read, so a NULL column never reaches
            ' GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.NumCsf_csfp) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.NumCsf_csfp, ColumnNames.NumCsf_csfp))
        End Get
        Set
            ' In Visual Basic, = on strings treats Nothing as equal to String.Empty, so both
            ' Nothing and "" set the column NULL. Text made only of spaces does not match and
            ' goes to the conversion instead.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCsf_csfp)
            Else
                Me.NumCsf_csfp = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_csfp() As String
        Get
            ' Same NULL rule as s_NumCsf_csfp. A NULL key column reads as String.Empty here, and
            ' the check comes before GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.CodPes_csfp) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.CodPes_csfp, ColumnNames.CodPes_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPes_csfp)
            Else
                ' SetIntegerAsString converts the text, and assigning through the typed property
                ' sends the result through SetInteger and the column's Field slot.
                Me.CodPes_csfp = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoISS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoISS_csfp) Then
                Return String.Empty
            End If
            ' Double columns use GetDoubleAsString. The IsColumnNull check above keeps a NULL away
            ' from it.
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoISS_csfp, ColumnNames.PorcBaseCalculoISS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoISS_csfp)
            Else
                ' SetDoubleAsString turns the text into a Double, and the typed property then
                ' writes it through SetDouble, so the conversion rules live in that base helper.
                Me.PorcBaseCalculoISS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcISS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcISS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcISS_csfp, ColumnNames.PorcISS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcISS_csfp)
            Else
                Me.PorcISS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfISS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfISS_csfp) Then
                Return String.Empty
            End If
            ' Flag columns use GetBooleanAsString, so the text form of a flag comes from that
            ' helper, not from this class.
            Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfISS_csfp, ColumnNames.DeduzirNfISS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfISS_csfp)
            Else
                ' SetBooleanAsString converts the text to a Boolean, and the typed setter writes
                ' it, so any text apart from "" and Nothing goes through that conversion.
                Me.DeduzirNfISS_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoIRRF_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoIRRF_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoIRRF_csfp, ColumnNames.PorcBaseCalculoIRRF_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoIRRF_csfp)
            Else
                Me.PorcBaseCalculoIRRF_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcIRRF_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcIRRF_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcIRRF_csfp, ColumnNames.PorcIRRF_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcIRRF_csfp)
            Else
                Me.PorcIRRF_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfIRRF_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfIRRF_csfp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfIRRF_csfp, ColumnNames.DeduzirNfIRRF_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfIRRF_csfp)
            Else
                Me.DeduzirNfIRRF_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ReterINSSMenorQueMinimo_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.ReterINSSMenorQueMinimo_csfp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.ReterINSSMenorQueMinimo_csfp, ColumnNames.ReterINSSMenorQueMinimo_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ReterINSSMenorQueMinimo_csfp)
            Else
                Me.ReterINSSMenorQueMinimo_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoINSS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoINSS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoINSS_csfp, ColumnNames.PorcBaseCalculoINSS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoINSS_csfp)
            Else
                Me.PorcBaseCalculoINSS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcINSS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcINSS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcINSS_csfp, ColumnNames.PorcINSS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcINSS_csfp)
            Else
                Me.PorcINSS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfINSS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfINSS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfINSS_csfp, ColumnNames.DeduzirNfINSS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfINSS_csfp)
            Else
                Me.DeduzirNfINSS_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoPIS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoPIS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoPIS_csfp, ColumnNames.PorcBaseCalculoPIS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoPIS_csfp)
            Else
                Me.PorcBaseCalculoPIS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcPIS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcPIS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcPIS_csfp, ColumnNames.PorcPIS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcPIS_csfp)
            Else
                Me.PorcPIS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfPIS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfPIS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfPIS_csfp, ColumnNames.DeduzirNfPIS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfPIS_csfp)
            Else
                Me.DeduzirNfPIS_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoCOFINS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoCOFINS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoCOFINS_csfp, ColumnNames.PorcBaseCalculoCOFINS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoCOFINS_csfp)
            Else
                Me.PorcBaseCalculoCOFINS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCOFINS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcCOFINS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcCOFINS_csfp, ColumnNames.PorcCOFINS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcCOFINS_csfp)
            Else
                Me.PorcCOFINS_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfCOFINS_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfCOFINS_csfp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfCOFINS_csfp, ColumnNames.DeduzirNfCOFINS_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfCOFINS_csfp)
            Else
                Me.DeduzirNfCOFINS_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoCSLL_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoCSLL_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoCSLL_csfp, ColumnNames.PorcBaseCalculoCSLL_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoCSLL_csfp)
            Else
                Me.PorcBaseCalculoCSLL_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCSLL_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcCSLL_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcCSLL_csfp, ColumnNames.PorcCSLL_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcCSLL_csfp)
            Else
                Me.PorcCSLL_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfCSLL_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfCSLL_csfp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfCSLL_csfp, ColumnNames.DeduzirNfCSLL_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfCSLL_csfp)
            Else
                Me.DeduzirNfCSLL_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcBaseCalculoINSSAdicional_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoINSSAdicional_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoINSSAdicional_csfp, ColumnNames.PorcBaseCalculoINSSAdicional_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoINSSAdicional_csfp)
            Else
                Me.PorcBaseCalculoINSSAdicional_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcINSSAdicional_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcINSSAdicional_csfp) Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcINSSAdicional_csfp, ColumnNames.PorcINSSAdicional_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcINSSAdicional_csfp)
            Else
                Me.PorcINSSAdicional_csfp = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeduzirNfINSSAdicional_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfINSSAdicional_csfp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfINSSAdicional_csfp, ColumnNames.DeduzirNfINSSAdicional_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfINSSAdicional_csfp)
            Else
                Me.DeduzirNfINSSAdicional_csfp = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Its NULL is also carried across AddNew(info) and GetInfoData, unlike the other columns.
    ''' </summary>
    Public Overridable Property s_TipoINSSAdicional_csfp() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoINSSAdicional_csfp) Then
                Return String.Empty
            End If
            ' Reached only for a non-NULL value, which GetByteAsString turns into text.
            Return Me.GetByteAsString(Me.GetField(fields.TipoINSSAdicional_csfp, ColumnNames.TipoINSSAdicional_csfp))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoINSSAdicional_csfp)
            Else
                ' The converted value is assigned to the Byte property, so it has to fit 0 to 255.
                Me.TipoINSSAdicional_csfp = Me.SetByteAsString(value)
            End If
        End Set
    End Property


#End Region 'String Properties

#End Region

#Region "Fields' Definition Class"

    ' Esta classe é usada como uma enumeração para indicar o nome da coluna.
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' These strings must equal the table's column names. They must also equal the names in
        ''' Parameters with the "@" removed, because INSERT builds its column list from the
        ''' parameter names while reads and filters use these constants.
        ''' </summary>
        Public Const NumCsf_csfp As String = "NumCsf_csfp"
        Public Const CodPes_csfp As String = "CodPes_csfp"
        Public Const PorcBaseCalculoISS_csfp As String = "PorcBaseCalculoISS_csfp"
        Public Const PorcISS_csfp As String = "PorcISS_csfp"
        Public Const DeduzirNfISS_csfp As String = "DeduzirNfISS_csfp"
        Public Const PorcBaseCalculoIRRF_csfp As String = "PorcBaseCalculoIRRF_csfp"
        Public Const PorcIRRF_csfp As String = "PorcIRRF_csfp"
        Public Const DeduzirNfIRRF_csfp As String = "DeduzirNfIRRF_csfp"
        Public Const ReterINSSMenorQueMinimo_csfp As String = "ReterINSSMenorQueMinimo_csfp"
        Public Const PorcBaseCalculoINSS_csfp As String = "PorcBaseCalculoINSS_csfp"
        Public Const PorcINSS_csfp As String = "PorcINSS_csfp"
        Public Const DeduzirNfINSS_csfp As String = "DeduzirNfINSS_csfp"
        Public Const PorcBaseCalculoPIS_csfp As String = "PorcBaseCalculoPIS_csfp"
        Public Const PorcPIS_csfp As String = "PorcPIS_csfp"
        Public Const DeduzirNfPIS_csfp As String = "DeduzirNfPIS_csfp"
        Public Const PorcBaseCalculoCOFINS_csfp As String = "PorcBaseCalculoCOFINS_csfp"
        Public Const PorcCOFINS_csfp As String = "PorcCOFINS_csfp"
        Public Const DeduzirNfCOFINS_csfp As String = "DeduzirNfCOFINS_csfp"
        Public Const PorcBaseCalculoCSLL_csfp As String = "PorcBaseCalculoCSLL_csfp"
        Public Const PorcCSLL_csfp As String = "PorcCSLL_csfp"
        Public Const DeduzirNfCSLL_csfp As String = "DeduzirNfCSLL_csfp"
        Public Const PorcBaseCalculoINSSAdicional_csfp As String = "PorcBaseCalculoINSSAdicional_csfp"
        Public Const PorcINSSAdicional_csfp As String = "PorcINSSAdicional_csfp"
        Public Const DeduzirNfINSSAdicional_csfp As String = "DeduzirNfINSSAdicional_csfp"
        ''' <summary>
        ''' The last constant. Each constant here has a matching property in
        ''' CodigoServicoFiscalPessoaColumnNames, a Parameters entry and a line in CreateParameters,
        ''' 25 of each.
        ''' </summary>
        Public Const TipoINSSAdicional_csfp As String = "TipoINSSAdicional_csfp"

    End Class '</ColumnNames>


    ' Esta classe é usada como uma enumeração para indicar o nome da coluna.
    <ComClass()>
    Public Class CodigoServicoFiscalPessoaColumnNames

        ''' <summary>
        ''' ComClass needs a public parameterless constructor so COM clients can create the
        ''' class.
        ''' </summary>
        Public Sub New()
            ' Calls Object's constructor. The class holds no state, since every property returns a
            ' ColumnNames constant.
            MyBase.New()
        End Sub

        Public ReadOnly Property NumCsf_csfp() As String
            Get
                ' Returns the same constant ColumnNames holds, so COM clients and .NET callers
                ' name each column with identical text.
                Return ColumnNames.NumCsf_csfp
            End Get
        End Property

        Public ReadOnly Property CodPes_csfp() As String
            Get
                Return ColumnNames.CodPes_csfp
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoISS_csfp() As String
            Get
                Return ColumnNames.PorcBaseCalculoISS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcISS_csfp() As String
            Get
                Return ColumnNames.PorcISS_csfp
            End Get
        End Property

        Public ReadOnly Property DeduzirNfISS_csfp() As String
            Get
                Return ColumnNames.DeduzirNfISS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoIRRF_csfp() As String
            Get
                Return ColumnNames.PorcBaseCalculoIRRF_csfp
            End Get
        End Property

        Public ReadOnly Property PorcIRRF_csfp() As String
            Get
                Return ColumnNames.PorcIRRF_csfp
            End Get
        End Property

        Public ReadOnly Property DeduzirNfIRRF_csfp() As String
            Get
                Return ColumnNames.DeduzirNfIRRF_csfp
            End Get
        End Property

        Public ReadOnly Property ReterINSSMenorQueMinimo_csfp() As String
            Get
                Return ColumnNames.ReterINSSMenorQueMinimo_csfp
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSS_csfp() As String
            Get
                Return ColumnNames.PorcBaseCalculoINSS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcINSS_csfp() As String
            Get
                Return ColumnNames.PorcINSS_csfp
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_csfp() As String
            Get
                Return ColumnNames.DeduzirNfINSS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoPIS_csfp() As String
            Get
                Return ColumnNames.PorcBaseCalculoPIS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcPIS_csfp() As String
            Get
                Return ColumnNames.PorcPIS_csfp
            End Get
        End Property

        Public ReadOnly Property DeduzirNfPIS_csfp() As String
            Get
                Return ColumnNames.DeduzirNfPIS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCOFINS_csfp() As String
            Get
                Return ColumnNames.PorcBaseCalculoCOFINS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcCOFINS_csfp() As String
            Get
                Return ColumnNames.PorcCOFINS_csfp
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCOFINS_csfp() As String
            Get
                Return ColumnNames.DeduzirNfCOFINS_csfp
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCSLL_csfp() As String
            Get
                Return ColumnNames.PorcBaseCalculoCSLL_csfp
            End Get
        End Property

        Public ReadOnly Property PorcCSLL_csfp() As String
            Get
                Return ColumnNames.PorcCSLL_csfp
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCSLL_csfp() As String
            Get
                Return ColumnNames.DeduzirNfCSLL_csfp
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfp() As String
            Get
                Return ColumnNames.PorcBaseCalculoINSSAdicional_csfp
            End Get
        End Property

        Public ReadOnly Property PorcINSSAdicional_csfp() As String
            Get
                Return ColumnNames.PorcINSSAdicional_csfp
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSSAdicional_csfp() As String
            Get
                Return ColumnNames.DeduzirNfINSSAdicional_csfp
            End Get
        End Property

        Public ReadOnly Property TipoINSSAdicional_csfp() As String
            Get
                Return ColumnNames.TipoINSSAdicional_csfp
            End Get
        End Property

    End Class '</CodigoServicoFiscalPessoaColumnNames>
#End Region

#Region "Fields Collections"
    ''' <summary>
    ''' A plain holder with one Field slot per column and no logic of its own. The entity keeps a
    ''' single instance of it in fields.
    ''' </summary>
    Private Class MyFields
        Public Property NumCsf_csfp() As Field
            Get
                Return _NumCsf_csfp
            End Get
            Set
                _NumCsf_csfp = Value
            End Set
        End Property
        ''' <summary>
        ''' Backing store for the slot. Nothing until something assigns it.
        ''' </summary>
        Private _NumCsf_csfp As Field

        Public Property CodPes_csfp() As Field
            Get
                Return _CodPes_csfp
            End Get
            Set
                _CodPes_csfp = Value
            End Set
        End Property
        Private _CodPes_csfp As Field

        Public Property PorcBaseCalculoISS_csfp() As Field
            Get
                Return _PorcBaseCalculoISS_csfp
            End Get
            Set
                _PorcBaseCalculoISS_csfp = Value
            End Set
        End Property
        Private _PorcBaseCalculoISS_csfp As Field

        Public Property PorcISS_csfp() As Field
            Get
                Return _PorcISS_csfp
            End Get
            Set
                _PorcISS_csfp = Value
            End Set
        End Property
        Private _PorcISS_csfp As Field

        Public Property DeduzirNfISS_csfp() As Field
            Get
                Return _DeduzirNfISS_csfp
            End Get
            Set
                _DeduzirNfISS_csfp = Value
            End Set
        End Property
        Private _DeduzirNfISS_csfp As Field

        Public Property PorcBaseCalculoIRRF_csfp() As Field
            Get
                Return _PorcBaseCalculoIRRF_csfp
            End Get
            Set
                _PorcBaseCalculoIRRF_csfp = Value
            End Set
        End Property
        Private _PorcBaseCalculoIRRF_csfp As Field

        Public Property PorcIRRF_csfp() As Field
            Get
                Return _PorcIRRF_csfp
            End Get
            Set
                _PorcIRRF_csfp = Value
            End Set
        End Property
        Private _PorcIRRF_csfp As Field

        Public Property DeduzirNfIRRF_csfp() As Field
            Get
                Return _DeduzirNfIRRF_csfp
            End Get
            Set
                _DeduzirNfIRRF_csfp = Value
            End Set
        End Property
        Private _DeduzirNfIRRF_csfp As Field

        Public Property ReterINSSMenorQueMinimo_csfp() As Field
            Get
                Return _ReterINSSMenorQueMinimo_csfp
            End Get
            Set
                _ReterINSSMenorQueMinimo_csfp = Value
            End Set
        End Property
        Private _ReterINSSMenorQueMinimo_csfp As Field

        Public Property PorcBaseCalculoINSS_csfp() As Field
            Get
                Return _PorcBaseCalculoINSS_csfp
            End Get
            Set
                _PorcBaseCalculoINSS_csfp = Value
            End Set
        End Property
        Private _PorcBaseCalculoINSS_csfp As Field

        Public Property PorcINSS_csfp() As Field
            Get
                Return _PorcINSS_csfp
            End Get
            Set
                _PorcINSS_csfp = Value
            End Set
        End Property
        Private _PorcINSS_csfp As Field

        Public Property DeduzirNfINSS_csfp() As Field
            Get
                Return _DeduzirNfINSS_csfp
            End Get
            Set
                _DeduzirNfINSS_csfp = Value
            End Set
        End Property
        Private _DeduzirNfINSS_csfp As Field

        Public Property PorcBaseCalculoPIS_csfp() As Field
            Get
                Return _PorcBaseCalculoPIS_csfp
            End Get
            Set
                _PorcBaseCalculoPIS_csfp = Value
            End Set
        End Property
        Private _PorcBaseCalculoPIS_csfp As Field

        Public Property PorcPIS_csfp() As Field
            Get
                Return _PorcPIS_csfp
            End Get
            Set
                _PorcPIS_csfp = Value
            End Set
        End Property
        Private _PorcPIS_csfp As Field

        Public Property DeduzirNfPIS_csfp() As Field
            Get
                Return _DeduzirNfPIS_csfp
            End Get
            Set
                _DeduzirNfPIS_csfp = Value
            End Set
        End Property
        Private _DeduzirNfPIS_csfp As Field

        Public Property PorcBaseCalculoCOFINS_csfp() As Field
            Get
                Return _PorcBaseCalculoCOFINS_csfp
            End Get
            Set
                _PorcBaseCalculoCOFINS_csfp = Value
            End Set
        End Property
        Private _PorcBaseCalculoCOFINS_csfp As Field

        Public Property PorcCOFINS_csfp() As Field
            Get
                Return _PorcCOFINS_csfp
            End Get
            Set
                _PorcCOFINS_csfp = Value
            End Set
        End Property
        Private _PorcCOFINS_csfp As Field

        Public Property DeduzirNfCOFINS_csfp() As Field
            Get
                Return _DeduzirNfCOFINS_csfp
            End Get
            Set
                _DeduzirNfCOFINS_csfp = Value
            End Set
        End Property
        Private _DeduzirNfCOFINS_csfp As Field

        Public Property PorcBaseCalculoCSLL_csfp() As Field
            Get
                Return _PorcBaseCalculoCSLL_csfp
            End Get
            Set
                _PorcBaseCalculoCSLL_csfp = Value
            End Set
        End Property
        Private _PorcBaseCalculoCSLL_csfp As Field

        Public Property PorcCSLL_csfp() As Field
            Get
                Return _PorcCSLL_csfp
            End Get
            Set
                _PorcCSLL_csfp = Value
            End Set
        End Property
        Private _PorcCSLL_csfp As Field

        Public Property DeduzirNfCSLL_csfp() As Field
            Get
                Return _DeduzirNfCSLL_csfp
            End Get
            Set
                _DeduzirNfCSLL_csfp = Value
            End Set
        End Property
        Private _DeduzirNfCSLL_csfp As Field

        Public Property PorcBaseCalculoINSSAdicional_csfp() As Field
            Get
                Return _PorcBaseCalculoINSSAdicional_csfp
            End Get
            Set
                _PorcBaseCalculoINSSAdicional_csfp = Value
            End Set
        End Property
        Private _PorcBaseCalculoINSSAdicional_csfp As Field

        Public Property PorcINSSAdicional_csfp() As Field
            Get
                Return _PorcINSSAdicional_csfp
            End Get
            Set
                _PorcINSSAdicional_csfp = Value
            End Set
        End Property
        Private _PorcINSSAdicional_csfp As Field

        Public Property DeduzirNfINSSAdicional_csfp() As Field
            Get
                Return _DeduzirNfINSSAdicional_csfp
            End Get
            Set
                _DeduzirNfINSSAdicional_csfp = Value
            End Set
        End Property
        Private _DeduzirNfINSSAdicional_csfp As Field

        Public Property TipoINSSAdicional_csfp() As Field
            Get
                Return _TipoINSSAdicional_csfp
            End Get
            Set
                _TipoINSSAdicional_csfp = Value
            End Set
        End Property
        Private _TipoINSSAdicional_csfp As Field

    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' One Shared property per column. Each passes "@" plus the column name to the factory, and
    ''' GetInsertCommand and AddJoinCondition strip that "@" to get the column name back.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Calls the factory on every read and caches nothing here. Each Append in
        ''' CreateParameters and GetDeleteCommand makes its own call.
        ''' </summary>
        Public Shared ReadOnly Property NumCsf_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_csfp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_csfp As Parameter
            Get
                ' The second key, typed Int like NumCsf_csfp. GetDeleteCommand appends both keys
                ' on their own, as well as CreateParameters appending them with the rest.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_csfp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoISS_csfp As Parameter
            Get
                ' Every Porc parameter is created with DataTypeEnum.adDouble and the extra
                ' arguments 18 and 6. Key, flag and Tipo parameters are created with SqlDbType
                ' values and 0.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoISS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcISS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcISS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfISS_csfp As Parameter
            Get
                ' Bit pairs with the Boolean flag properties. The other Deduzir and Reter
                ' parameters follow the same pairing.
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfISS_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoIRRF_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoIRRF_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIRRF_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIRRF_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfIRRF_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfIRRF_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ReterINSSMenorQueMinimo_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReterINSSMenorQueMinimo_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoINSS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcINSS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfINSS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSS_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoPIS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoPIS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcPIS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcPIS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfPIS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfPIS_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCOFINS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCOFINS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCOFINS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCOFINS_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCOFINS_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCOFINS_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCSLL_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCSLL_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCSLL_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCSLL_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCSLL_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCSLL_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoINSSAdicional_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSSAdicional_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcINSSAdicional_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSSAdicional_csfp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfINSSAdicional_csfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSSAdicional_csfp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoINSSAdicional_csfp As Parameter
            Get
                ' TinyInt pairs with the Byte property TipoINSSAdicional_csfp.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoINSSAdicional_csfp", SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
#End Region

#Region "Insert Method"

    ''' <summary>
    ''' The INSERT names all 25 columns, both keys included. The key values go in with the rest,
    ''' so both must be set on the row before it is saved.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' Create the SQL
        Dim SQLInsert As Command = New CommandClass()
        ' Column list and marker list grow side by side in the loop below, one entry each per
        ' parameter.
        Dim SQLInsertFields As StringBuilder = New StringBuilder
        Dim SQLInsertValues As StringBuilder = New StringBuilder

        ' adCmdText sends CommandText as SQL text, and the "?" markers in it bind to the command's
        ' parameters by position.
        SQLInsert.CommandType = CommandTypeEnum.adCmdText

        ' Has to run before the loop, because the loop reads the column names from the parameters
        ' appended here.
        Me.CreateParameters(SQLInsert)

        ' One pass, for example with "@PorcISS_csfp", adds "[PorcISS_csfp]," to the column list
        ' and "?," to the marker list. After 25 passes each list ends with one extra comma, which
        ' the format step drops.
        For Each objParameter As Parameter In SQLInsert.Parameters
            SQLInsertFields.Append("[")
            ' The column name is the parameter name with every "@" removed. Each parameter in
            ' Parameters must therefore be "@" followed by the exact column name. Renaming a
            ' column means renaming its parameter as well, or the INSERT names a column that
            ' does not exist.
            SQLInsertFields.Append(objParameter.Name.Replace("@", ""))
            SQLInsertFields.Append("],")
            SQLInsertValues.Append("?,")
        Next


        ' The column list and the "?" markers are built in the same loop, so the i-th column
        ' always pairs with the i-th parameter, and ADO binds "?" markers by position.
        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends 25
        ' parameters, so neither builder is ever empty. Example: with only the two keys, the
        ' text would be "([NumCsf_csfp],[CodPes_csfp]) VALUES (?,?)".
        SQLInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
                    Me.QuerySource,
                    SQLInsertFields.ToString(0, SQLInsertFields.Length - 1),
                    SQLInsertValues.ToString(0, SQLInsertValues.Length - 1))

        ' The command is returned with its text and parameters in place. No parameter value is set
        ' in this method.
        Return SQLInsert

    End Function

#End Region

#Region "Update Method"

    ''' <summary>
    ''' UPDATE receives the same 25 parameters as INSERT, keys included. The statement text
    ''' comes from GetSQLUpdate, built over that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' A new command per call, so two saves never share parameter objects or text.
        Dim SQLUpdate As Command = New CommandClass()

        SQLUpdate.CommandType = CommandTypeEnum.adCmdText
        ' Appends the same 25 parameters, in the same order, as INSERT, so GetSQLUpdate sees the
        ' keys and the data columns together.
        CreateParameters(SQLUpdate)
        ' CreateParameters must run before this line, because the text is built from the parameter
        ' collection it fills.
        SQLUpdate.CommandText = GetSQLUpdate(SQLUpdate.Parameters)

        Return SQLUpdate

    End Function

#End Region

#Region "Delete Method"

    ''' <summary>
    ''' Only the two key parameters are appended, so the DELETE text can refer to no other
    ''' column.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim SQLDelete As StringBuilder = New StringBuilder
        Dim cmdDelete As Command = New CommandClass

        ' adCmdText, as for INSERT and UPDATE. The parameter text and the DELETE go to the server
        ' as one piece of SQL text.
        cmdDelete.CommandType = CommandTypeEnum.adCmdText

        '
        ' Create Parameters 
        '
        cmdDelete.Parameters.Append(Parameters.NumCsf_csfp)
        ' NumCsf_csfp is appended first and CodPes_csfp second, the same order CreateParameters
        ' uses.
        cmdDelete.Parameters.Append(Parameters.CodPes_csfp)


        ' The text returned for the command's parameters starts the command. The next line
        ' appends the DELETE with +=, and assigning there instead would discard this text.
        cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)

        ' GetWherePrimaryKey supplies the condition on the key columns, so the DELETE targets only
        ' the row of the current key pair.
        cmdDelete.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmdDelete

    End Function

#End Region

#Region "CreateParameters Method"

    ''' <summary>
    ''' This order is the order of the INSERT columns and "?" markers, and of the parameters
    ''' handed to GetSQLUpdate. A new table column needs four things to be written by INSERT or
    ''' UPDATE: a line here, a Parameters entry, a ColumnNames constant and typed properties.
    ''' Without them it is simply left out.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        ' NumCsf_csfp comes first and CodPes_csfp second here, the reverse of GetPrimaryKeyFields.
        ' Positional "?" binding in INSERT follows this order, not the key list.
        cmd.Parameters.Append(Parameters.NumCsf_csfp)
        cmd.Parameters.Append(Parameters.CodPes_csfp)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoISS_csfp)
        cmd.Parameters.Append(Parameters.PorcISS_csfp)
        cmd.Parameters.Append(Parameters.DeduzirNfISS_csfp)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoIRRF_csfp)
        cmd.Parameters.Append(Parameters.PorcIRRF_csfp)
        cmd.Parameters.Append(Parameters.DeduzirNfIRRF_csfp)
        cmd.Parameters.Append(Parameters.ReterINSSMenorQueMinimo_csfp)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoINSS_csfp)
        cmd.Parameters.Append(Parameters.PorcINSS_csfp)
        cmd.Parameters.Append(Parameters.DeduzirNfINSS_csfp)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoPIS_csfp)
        cmd.Parameters.Append(Parameters.PorcPIS_csfp)
        cmd.Parameters.Append(Parameters.DeduzirNfPIS_csfp)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoCOFINS_csfp)
        cmd.Parameters.Append(Parameters.PorcCOFINS_csfp)
        cmd.Parameters.Append(Parameters.DeduzirNfCOFINS_csfp)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoCSLL_csfp)
        cmd.Parameters.Append(Parameters.PorcCSLL_csfp)
        cmd.Parameters.Append(Parameters.DeduzirNfCSLL_csfp)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoINSSAdicional_csfp)
        cmd.Parameters.Append(Parameters.PorcINSSAdicional_csfp)
        cmd.Parameters.Append(Parameters.DeduzirNfINSSAdicional_csfp)
        ' Appending a parameter here also adds its column to INSERT, because INSERT reads its
        ' column names from this collection.
        cmd.Parameters.Append(Parameters.TipoINSSAdicional_csfp)

    End Sub

#End Region

#Region "Key Methods"

    ''' <summary>
    ''' The key is the pair (CodPes_csfp, NumCsf_csfp), and neither column alone identifies a
    ''' row. LoadByPrimaryKey, FindByPrimaryKey lookups and DELETE all rely on both values being
    ''' set.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' CodPes_csfp is listed before NumCsf_csfp. The names are literal strings, so they must
        ' stay equal to the ColumnNames constants.
        Return New String() {"CodPes_csfp", "NumCsf_csfp"}

    End Function

    ''' <summary>
    ''' Moves the cursor by walking from the first row, so each call costs up to Index moves. An
    ''' Index at or beyond RowCount walks RowCount - 1 times and leaves the cursor on the last
    ''' row. Zero or a negative Index lands on the first row. Example: with RowCount 5, Index 2
    ''' makes two MoveNext calls and stops on the third row, and Index 9 makes four calls and
    ''' ends on the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' Example: with RowCount 0 and Index 0 this branch is taken, Rewind runs, and the loop
        ' from 0 to -2 makes no moves. An empty set therefore never reaches the other branches.
        If Index >= Me.RowCount Then

            Me.Rewind()
            ' The loop stops one short of RowCount because Rewind already leaves the cursor on the
            ' first row, so RowCount - 1 moves reach the last row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative values both land here, so they all leave the cursor on the first
            ' row.
            Me.Rewind()

        Else

            Me.Rewind()
            ' Counting is zero-based: Index 1 makes one MoveNext and lands on the second row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub
#End Region

#Region "Join Methods"
    ''' <summary>
    ''' Created on first read of Joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    <ComVisible(False)>
    Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an alias with no join, so callers must check the result before
        ''' using it. Each call wraps the stored JoinParameter in a new JoinClause, so the _J
        ''' caches on JoinClause do not survive between two Item calls. The conditions
        ''' themselves live on the JoinParameter and are found again by key.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias returns Nothing and never reaches
                ' MyBase.Item.
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper on each call, around the JoinParameter stored under that
                    ' alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    Public ReadOnly Property Joins As JoinsProxy
        Get

            If _joins Is Nothing Then
                ' The proxy is built once. Every later read returns this same list, which SetJoins
                ' has already handed to the query.
                _joins = New JoinsProxy
                ' SetJoins runs only when the proxy is created. If _joins were replaced
                ' anywhere else, the query would keep the first list.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter. The column properties fetch or create the join condition for
    ''' that column, and AddJoinCondition links a column of another join to this one.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Keeps the JoinParameter. The _J caches start empty for every new wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off wraps the same JoinParameter, not this wrapper, so conditions it
                ' creates are stored where any other wrapper of that join can find them.
                If _tearoff Is Nothing Then
                    _tearoff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearoff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result. The name is passed on exactly as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns added through AddResultColumn. Join conditions stay.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived classes can call it. It clears both the stored conditions and
        ''' this wrapper's caches, so no property can hand back a condition that has already left
        ''' the JoinParameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCsf_csfp_J = Nothing
            _CodPes_csfp_J = Nothing
            _PorcBaseCalculoISS_csfp_J = Nothing
            _PorcISS_csfp_J = Nothing
            _DeduzirNfISS_csfp_J = Nothing
            _PorcBaseCalculoIRRF_csfp_J = Nothing
            _PorcIRRF_csfp_J = Nothing
            _DeduzirNfIRRF_csfp_J = Nothing
            _ReterINSSMenorQueMinimo_csfp_J = Nothing
            _PorcBaseCalculoINSS_csfp_J = Nothing
            _PorcINSS_csfp_J = Nothing
            _DeduzirNfINSS_csfp_J = Nothing
            _PorcBaseCalculoPIS_csfp_J = Nothing
            _PorcPIS_csfp_J = Nothing
            _DeduzirNfPIS_csfp_J = Nothing
            _PorcBaseCalculoCOFINS_csfp_J = Nothing
            _PorcCOFINS_csfp_J = Nothing
            _DeduzirNfCOFINS_csfp_J = Nothing
            _PorcBaseCalculoCSLL_csfp_J = Nothing
            _PorcCSLL_csfp_J = Nothing
            _DeduzirNfCSLL_csfp_J = Nothing
            _PorcBaseCalculoINSSAdicional_csfp_J = Nothing
            _PorcINSSAdicional_csfp_J = Nothing
            _DeduzirNfINSSAdicional_csfp_J = Nothing
            _TipoINSSAdicional_csfp_J = Nothing
        End Sub

        ''' <summary>
        ''' Example: with FromJoinClause Nothing and Parameters.CodPes_csfp, the key is
        ''' "CodPes_csfp". With a FromJoinClause whose alias is "p", the key becomes
        ''' "[p].[CodPes_csfp]". The returned condition is found or created under that key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter,
                 Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim esc As String

            ' Without a source clause the key is the bare column name, which is the same key the
            ' tear-off properties use. Both routes therefore reach one shared condition for a
            ' column.
            If FromJoinClause Is Nothing Then
                esc = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key qualifies the column with that clause's alias in
                ' square brackets, so conditions against different joins stay apart.
                esc = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition is returned unchanged, so the Operand argument only takes
            ' effect when the condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(esc) Then
                jc = _joinparameter.JoinConditions(esc)
            Else
                ' A new condition starts with the given operand and an empty third argument.
                jc = New JoinCondition(esc, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored on the JoinParameter, so later calls from any wrapper find it by the same
                ' key.
                _joinparameter.AddJoinCondition(jc)
            End If

            ' The caller gets the stored condition itself, so changes made to it apply to the
            ' join.
            Return jc
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. Item creates a new wrapper on each call, so this
        ''' cache only helps within one wrapper.
        ''' </summary>
        Public ReadOnly Property NumCsf_csfp() As JoinCondition
            Get
                If _NumCsf_csfp_J Is Nothing Then
                    _NumCsf_csfp_J = TearOff.NumCsf_csfp
                End If
                Return _NumCsf_csfp_J
            End Get
        End Property

        Public ReadOnly Property CodPes_csfp() As JoinCondition
            Get
                If _CodPes_csfp_J Is Nothing Then
                    _CodPes_csfp_J = TearOff.CodPes_csfp
                End If
                Return _CodPes_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoISS_csfp() As JoinCondition
            Get
                If _PorcBaseCalculoISS_csfp_J Is Nothing Then
                    _PorcBaseCalculoISS_csfp_J = TearOff.PorcBaseCalculoISS_csfp
                End If
                Return _PorcBaseCalculoISS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcISS_csfp() As JoinCondition
            Get
                If _PorcISS_csfp_J Is Nothing Then
                    _PorcISS_csfp_J = TearOff.PorcISS_csfp
                End If
                Return _PorcISS_csfp_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfISS_csfp() As JoinCondition
            Get
                If _DeduzirNfISS_csfp_J Is Nothing Then
                    _DeduzirNfISS_csfp_J = TearOff.DeduzirNfISS_csfp
                End If
                Return _DeduzirNfISS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoIRRF_csfp() As JoinCondition
            Get
                If _PorcBaseCalculoIRRF_csfp_J Is Nothing Then
                    _PorcBaseCalculoIRRF_csfp_J = TearOff.PorcBaseCalculoIRRF_csfp
                End If
                Return _PorcBaseCalculoIRRF_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcIRRF_csfp() As JoinCondition
            Get
                If _PorcIRRF_csfp_J Is Nothing Then
                    _PorcIRRF_csfp_J = TearOff.PorcIRRF_csfp
                End If
                Return _PorcIRRF_csfp_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfIRRF_csfp() As JoinCondition
            Get
                If _DeduzirNfIRRF_csfp_J Is Nothing Then
                    _DeduzirNfIRRF_csfp_J = TearOff.DeduzirNfIRRF_csfp
                End If
                Return _DeduzirNfIRRF_csfp_J
            End Get
        End Property

        Public ReadOnly Property ReterINSSMenorQueMinimo_csfp() As JoinCondition
            Get
                If _ReterINSSMenorQueMinimo_csfp_J Is Nothing Then
                    _ReterINSSMenorQueMinimo_csfp_J = TearOff.ReterINSSMenorQueMinimo_csfp
                End If
                Return _ReterINSSMenorQueMinimo_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSS_csfp() As JoinCondition
            Get
                If _PorcBaseCalculoINSS_csfp_J Is Nothing Then
                    _PorcBaseCalculoINSS_csfp_J = TearOff.PorcBaseCalculoINSS_csfp
                End If
                Return _PorcBaseCalculoINSS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcINSS_csfp() As JoinCondition
            Get
                If _PorcINSS_csfp_J Is Nothing Then
                    _PorcINSS_csfp_J = TearOff.PorcINSS_csfp
                End If
                Return _PorcINSS_csfp_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_csfp() As JoinCondition
            Get
                If _DeduzirNfINSS_csfp_J Is Nothing Then
                    _DeduzirNfINSS_csfp_J = TearOff.DeduzirNfINSS_csfp
                End If
                Return _DeduzirNfINSS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoPIS_csfp() As JoinCondition
            Get
                If _PorcBaseCalculoPIS_csfp_J Is Nothing Then
                    _PorcBaseCalculoPIS_csfp_J = TearOff.PorcBaseCalculoPIS_csfp
                End If
                Return _PorcBaseCalculoPIS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcPIS_csfp() As JoinCondition
            Get
                If _PorcPIS_csfp_J Is Nothing Then
                    _PorcPIS_csfp_J = TearOff.PorcPIS_csfp
                End If
                Return _PorcPIS_csfp_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfPIS_csfp() As JoinCondition
            Get
                If _DeduzirNfPIS_csfp_J Is Nothing Then
                    _DeduzirNfPIS_csfp_J = TearOff.DeduzirNfPIS_csfp
                End If
                Return _DeduzirNfPIS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCOFINS_csfp() As JoinCondition
            Get
                If _PorcBaseCalculoCOFINS_csfp_J Is Nothing Then
                    _PorcBaseCalculoCOFINS_csfp_J = TearOff.PorcBaseCalculoCOFINS_csfp
                End If
                Return _PorcBaseCalculoCOFINS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcCOFINS_csfp() As JoinCondition
            Get
                If _PorcCOFINS_csfp_J Is Nothing Then
                    _PorcCOFINS_csfp_J = TearOff.PorcCOFINS_csfp
                End If
                Return _PorcCOFINS_csfp_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCOFINS_csfp() As JoinCondition
            Get
                If _DeduzirNfCOFINS_csfp_J Is Nothing Then
                    _DeduzirNfCOFINS_csfp_J = TearOff.DeduzirNfCOFINS_csfp
                End If
                Return _DeduzirNfCOFINS_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCSLL_csfp() As JoinCondition
            Get
                If _PorcBaseCalculoCSLL_csfp_J Is Nothing Then
                    _PorcBaseCalculoCSLL_csfp_J = TearOff.PorcBaseCalculoCSLL_csfp
                End If
                Return _PorcBaseCalculoCSLL_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcCSLL_csfp() As JoinCondition
            Get
                If _PorcCSLL_csfp_J Is Nothing Then
                    _PorcCSLL_csfp_J = TearOff.PorcCSLL_csfp
                End If
                Return _PorcCSLL_csfp_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCSLL_csfp() As JoinCondition
            Get
                If _DeduzirNfCSLL_csfp_J Is Nothing Then
                    _DeduzirNfCSLL_csfp_J = TearOff.DeduzirNfCSLL_csfp
                End If
                Return _DeduzirNfCSLL_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfp() As JoinCondition
            Get
                If _PorcBaseCalculoINSSAdicional_csfp_J Is Nothing Then
                    _PorcBaseCalculoINSSAdicional_csfp_J = TearOff.PorcBaseCalculoINSSAdicional_csfp
                End If
                Return _PorcBaseCalculoINSSAdicional_csfp_J
            End Get
        End Property

        Public ReadOnly Property PorcINSSAdicional_csfp() As JoinCondition
            Get
                If _PorcINSSAdicional_csfp_J Is Nothing Then
                    _PorcINSSAdicional_csfp_J = TearOff.PorcINSSAdicional_csfp
                End If
                Return _PorcINSSAdicional_csfp_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSSAdicional_csfp() As JoinCondition
            Get
                If _DeduzirNfINSSAdicional_csfp_J Is Nothing Then
                    _DeduzirNfINSSAdicional_csfp_J = TearOff.DeduzirNfINSSAdicional_csfp
                End If
                Return _DeduzirNfINSSAdicional_csfp_J
            End Get
        End Property

        Public ReadOnly Property TipoINSSAdicional_csfp() As JoinCondition
            Get
                If _TipoINSSAdicional_csfp_J Is Nothing Then
                    _TipoINSSAdicional_csfp_J = TearOff.TipoINSSAdicional_csfp
                End If
                Return _TipoINSSAdicional_csfp_J
            End Get
        End Property


        ''' <summary>
        ''' Each property looks up the condition by its bare column name before creating it.
        ''' Repeated reads on one JoinParameter therefore reuse the same condition, even through
        ''' different JoinClause wrappers.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Stores the JoinParameter itself, not the wrapper, so lookups run against the shared
            ''' condition dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCsf_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCsf_csfp") Then
                        ' Assigning to the property's own name sets the value the Get returns
                        ' when it ends.
                        NumCsf_csfp = Me._clause.JoinConditions("NumCsf_csfp")
                    Else
                        ' Passes the literal table name, not QuerySource.
                        NumCsf_csfp = New JoinCondition("NumCsf_csfp", Parameters.NumCsf_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        ' Added through the JoinParameter, so the next read, from any wrapper,
                        ' finds it under the same bare-name key.
                        Me._clause.AddJoinCondition(NumCsf_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPes_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodPes_csfp") Then
                        CodPes_csfp = Me._clause.JoinConditions("CodPes_csfp")
                    Else
                        ' Same pattern for the second key. The lookup key and the condition's
                        ' first argument both equal the ColumnNames constant.
                        CodPes_csfp = New JoinCondition("CodPes_csfp", Parameters.CodPes_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(CodPes_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoISS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoISS_csfp") Then
                        PorcBaseCalculoISS_csfp = Me._clause.JoinConditions("PorcBaseCalculoISS_csfp")
                    Else
                        PorcBaseCalculoISS_csfp = New JoinCondition("PorcBaseCalculoISS_csfp", Parameters.PorcBaseCalculoISS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcBaseCalculoISS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcISS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcISS_csfp") Then
                        PorcISS_csfp = Me._clause.JoinConditions("PorcISS_csfp")
                    Else
                        PorcISS_csfp = New JoinCondition("PorcISS_csfp", Parameters.PorcISS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcISS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property DeduzirNfISS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DeduzirNfISS_csfp") Then
                        DeduzirNfISS_csfp = Me._clause.JoinConditions("DeduzirNfISS_csfp")
                    Else
                        DeduzirNfISS_csfp = New JoinCondition("DeduzirNfISS_csfp", Parameters.DeduzirNfISS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(DeduzirNfISS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoIRRF_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoIRRF_csfp") Then
                        PorcBaseCalculoIRRF_csfp = Me._clause.JoinConditions("PorcBaseCalculoIRRF_csfp")
                    Else
                        PorcBaseCalculoIRRF_csfp = New JoinCondition("PorcBaseCalculoIRRF_csfp", Parameters.PorcBaseCalculoIRRF_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcBaseCalculoIRRF_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcIRRF_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcIRRF_csfp") Then
                        PorcIRRF_csfp = Me._clause.JoinConditions("PorcIRRF_csfp")
                    Else
                        PorcIRRF_csfp = New JoinCondition("PorcIRRF_csfp", Parameters.PorcIRRF_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcIRRF_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property DeduzirNfIRRF_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DeduzirNfIRRF_csfp") Then
                        DeduzirNfIRRF_csfp = Me._clause.JoinConditions("DeduzirNfIRRF_csfp")
                    Else
                        DeduzirNfIRRF_csfp = New JoinCondition("DeduzirNfIRRF_csfp", Parameters.DeduzirNfIRRF_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(DeduzirNfIRRF_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property ReterINSSMenorQueMinimo_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ReterINSSMenorQueMinimo_csfp") Then
                        ReterINSSMenorQueMinimo_csfp = Me._clause.JoinConditions("ReterINSSMenorQueMinimo_csfp")
                    Else
                        ReterINSSMenorQueMinimo_csfp = New JoinCondition("ReterINSSMenorQueMinimo_csfp", Parameters.ReterINSSMenorQueMinimo_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(ReterINSSMenorQueMinimo_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoINSS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoINSS_csfp") Then
                        PorcBaseCalculoINSS_csfp = Me._clause.JoinConditions("PorcBaseCalculoINSS_csfp")
                    Else
                        PorcBaseCalculoINSS_csfp = New JoinCondition("PorcBaseCalculoINSS_csfp", Parameters.PorcBaseCalculoINSS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcBaseCalculoINSS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcINSS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcINSS_csfp") Then
                        PorcINSS_csfp = Me._clause.JoinConditions("PorcINSS_csfp")
                    Else
                        PorcINSS_csfp = New JoinCondition("PorcINSS_csfp", Parameters.PorcINSS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcINSS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DeduzirNfINSS_csfp") Then
                        DeduzirNfINSS_csfp = Me._clause.JoinConditions("DeduzirNfINSS_csfp")
                    Else
                        DeduzirNfINSS_csfp = New JoinCondition("DeduzirNfINSS_csfp", Parameters.DeduzirNfINSS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(DeduzirNfINSS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoPIS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoPIS_csfp") Then
                        PorcBaseCalculoPIS_csfp = Me._clause.JoinConditions("PorcBaseCalculoPIS_csfp")
                    Else
                        PorcBaseCalculoPIS_csfp = New JoinCondition("PorcBaseCalculoPIS_csfp", Parameters.PorcBaseCalculoPIS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcBaseCalculoPIS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcPIS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcPIS_csfp") Then
                        PorcPIS_csfp = Me._clause.JoinConditions("PorcPIS_csfp")
                    Else
                        PorcPIS_csfp = New JoinCondition("PorcPIS_csfp", Parameters.PorcPIS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcPIS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property DeduzirNfPIS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DeduzirNfPIS_csfp") Then
                        DeduzirNfPIS_csfp = Me._clause.JoinConditions("DeduzirNfPIS_csfp")
                    Else
                        DeduzirNfPIS_csfp = New JoinCondition("DeduzirNfPIS_csfp", Parameters.DeduzirNfPIS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(DeduzirNfPIS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCOFINS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoCOFINS_csfp") Then
                        PorcBaseCalculoCOFINS_csfp = Me._clause.JoinConditions("PorcBaseCalculoCOFINS_csfp")
                    Else
                        PorcBaseCalculoCOFINS_csfp = New JoinCondition("PorcBaseCalculoCOFINS_csfp", Parameters.PorcBaseCalculoCOFINS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcBaseCalculoCOFINS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcCOFINS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcCOFINS_csfp") Then
                        PorcCOFINS_csfp = Me._clause.JoinConditions("PorcCOFINS_csfp")
                    Else
                        PorcCOFINS_csfp = New JoinCondition("PorcCOFINS_csfp", Parameters.PorcCOFINS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcCOFINS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCOFINS_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DeduzirNfCOFINS_csfp") Then
                        DeduzirNfCOFINS_csfp = Me._clause.JoinConditions("DeduzirNfCOFINS_csfp")
                    Else
                        DeduzirNfCOFINS_csfp = New JoinCondition("DeduzirNfCOFINS_csfp", Parameters.DeduzirNfCOFINS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(DeduzirNfCOFINS_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCSLL_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoCSLL_csfp") Then
                        PorcBaseCalculoCSLL_csfp = Me._clause.JoinConditions("PorcBaseCalculoCSLL_csfp")
                    Else
                        PorcBaseCalculoCSLL_csfp = New JoinCondition("PorcBaseCalculoCSLL_csfp", Parameters.PorcBaseCalculoCSLL_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcBaseCalculoCSLL_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcCSLL_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcCSLL_csfp") Then
                        PorcCSLL_csfp = Me._clause.JoinConditions("PorcCSLL_csfp")
                    Else
                        PorcCSLL_csfp = New JoinCondition("PorcCSLL_csfp", Parameters.PorcCSLL_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcCSLL_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCSLL_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DeduzirNfCSLL_csfp") Then
                        DeduzirNfCSLL_csfp = Me._clause.JoinConditions("DeduzirNfCSLL_csfp")
                    Else
                        DeduzirNfCSLL_csfp = New JoinCondition("DeduzirNfCSLL_csfp", Parameters.DeduzirNfCSLL_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(DeduzirNfCSLL_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoINSSAdicional_csfp") Then
                        PorcBaseCalculoINSSAdicional_csfp = Me._clause.JoinConditions("PorcBaseCalculoINSSAdicional_csfp")
                    Else
                        PorcBaseCalculoINSSAdicional_csfp = New JoinCondition("PorcBaseCalculoINSSAdicional_csfp", Parameters.PorcBaseCalculoINSSAdicional_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcBaseCalculoINSSAdicional_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcINSSAdicional_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcINSSAdicional_csfp") Then
                        PorcINSSAdicional_csfp = Me._clause.JoinConditions("PorcINSSAdicional_csfp")
                    Else
                        PorcINSSAdicional_csfp = New JoinCondition("PorcINSSAdicional_csfp", Parameters.PorcINSSAdicional_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(PorcINSSAdicional_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSSAdicional_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DeduzirNfINSSAdicional_csfp") Then
                        DeduzirNfINSSAdicional_csfp = Me._clause.JoinConditions("DeduzirNfINSSAdicional_csfp")
                    Else
                        DeduzirNfINSSAdicional_csfp = New JoinCondition("DeduzirNfINSSAdicional_csfp", Parameters.DeduzirNfINSSAdicional_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(DeduzirNfINSSAdicional_csfp)
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoINSSAdicional_csfp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoINSSAdicional_csfp") Then
                        TipoINSSAdicional_csfp = Me._clause.JoinConditions("TipoINSSAdicional_csfp")
                    Else
                        TipoINSSAdicional_csfp = New JoinCondition("TipoINSSAdicional_csfp", Parameters.TipoINSSAdicional_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPessoa")
                        Me._clause.AddJoinCondition(TipoINSSAdicional_csfp)
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor. Every lookup and addition works on this JoinParameter's
            ''' conditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' One cache per column for this wrapper only, all cleared together by ClearJoinConditions.
        ''' </summary>
        Private _NumCsf_csfp_J As JoinCondition = Nothing
        Private _CodPes_csfp_J As JoinCondition = Nothing
        Private _PorcBaseCalculoISS_csfp_J As JoinCondition = Nothing
        Private _PorcISS_csfp_J As JoinCondition = Nothing
        Private _DeduzirNfISS_csfp_J As JoinCondition = Nothing
        Private _PorcBaseCalculoIRRF_csfp_J As JoinCondition = Nothing
        Private _PorcIRRF_csfp_J As JoinCondition = Nothing
        Private _DeduzirNfIRRF_csfp_J As JoinCondition = Nothing
        Private _ReterINSSMenorQueMinimo_csfp_J As JoinCondition = Nothing
        Private _PorcBaseCalculoINSS_csfp_J As JoinCondition = Nothing
        Private _PorcINSS_csfp_J As JoinCondition = Nothing
        Private _DeduzirNfINSS_csfp_J As JoinCondition = Nothing
        Private _PorcBaseCalculoPIS_csfp_J As JoinCondition = Nothing
        Private _PorcPIS_csfp_J As JoinCondition = Nothing
        Private _DeduzirNfPIS_csfp_J As JoinCondition = Nothing
        Private _PorcBaseCalculoCOFINS_csfp_J As JoinCondition = Nothing
        Private _PorcCOFINS_csfp_J As JoinCondition = Nothing
        Private _DeduzirNfCOFINS_csfp_J As JoinCondition = Nothing
        Private _PorcBaseCalculoCSLL_csfp_J As JoinCondition = Nothing
        Private _PorcCSLL_csfp_J As JoinCondition = Nothing
        Private _DeduzirNfCSLL_csfp_J As JoinCondition = Nothing
        Private _PorcBaseCalculoINSSAdicional_csfp_J As JoinCondition = Nothing
        Private _PorcINSSAdicional_csfp_J As JoinCondition = Nothing
        Private _DeduzirNfINSSAdicional_csfp_J As JoinCondition = Nothing
        Private _TipoINSSAdicional_csfp_J As JoinCondition = Nothing


        ''' <summary>
        ''' Set once by the constructor. TearOff, the result-column methods and AddJoinCondition all
        ''' act on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Nothing until TearOff is first read, then reused by every column property of this
        ''' wrapper.
        ''' </summary>
        Private _tearoff As TearOffJoinParameter

    End Class

#End Region

#Region "Validate Methods"

    ''' <summary>
    ''' Runs before AddNew(info), Insert and Alter. It only calls ValidaDadosNotNull and lets
    ''' any exception through.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCodigoServicoFiscalPessoaInfo As CodigoServicoFiscalPessoaInfo)
        ' The single validation entry point. Insert, Alter and AddNew(info) call it before
        ' touching any row or the table, so a throw here leaves both as they were.
        Try
            ValidaDadosNotNull(objCodigoServicoFiscalPessoaInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, whereas
            ' Throw ex would reset the trace to this line. The same holds in every Catch block
            ' of this class.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_csfp As Integer, ByVal NumCsf_csfp As Integer)
    End Sub

    ''' <summary>
    ''' Throws ExceptionValoresInvalidos carrying MensagemErro when the message is not empty.
    ''' Any check that adds text to the message has to run before the If.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCodigoServicoFiscalPessoaInfo As CodigoServicoFiscalPessoaInfo)
        Dim MensagemErro As String = ""
        Try
            If MensagemErro <> "" Then
                Throw New ExceptionValoresInvalidos("", MensagemErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Inserir Verificando Antes Método"

    ''' <summary>
    ''' Works as add-or-overwrite against the rows already loaded. When a loaded row has the
    ''' same key pair, that row is overwritten; otherwise a new row is added. The table itself
    ''' is not queried, so with nothing loaded a new row is always added, even if the key
    ''' already exists in the table.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCodigoServicoFiscalPessoaInfo As CodigoServicoFiscalPessoaInfo)
        Try
            ValidaDados(objCodigoServicoFiscalPessoaInfo)


            ' The key search is skipped on an empty set, where a new row is always added.
            If RowCount <> 0 Then
                ' The search uses the info's key pair and leaves the cursor either on the matching
                ' row or at EOF, which the next test reads.
                FindByPrimaryKey(objCodigoServicoFiscalPessoaInfo)
                ' EOF after the search means no loaded row had the key. Otherwise the cursor
                ' sits on the matching row, and the assignments below overwrite its values.
                If Me.DefaultView.EOF Then
                    ' MyBase.AddNew is called directly, so an override of the parameterless AddNew
                    ' in a derived class is not run on this path.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' The keys are written even when an existing row was found. They carry the same
            ' values FindByPrimaryKey matched, so the row keeps its identity.
            Me.NumCsf_csfp = objCodigoServicoFiscalPessoaInfo.NumCsf_csfp
            ' Each value goes through the typed property, and so through the same Set helper and
            ' Field slot as a direct assignment would.
            Me.CodPes_csfp = objCodigoServicoFiscalPessoaInfo.CodPes_csfp
            Me.PorcBaseCalculoISS_csfp = objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoISS_csfp
            Me.PorcISS_csfp = objCodigoServicoFiscalPessoaInfo.PorcISS_csfp
            Me.DeduzirNfISS_csfp = objCodigoServicoFiscalPessoaInfo.DeduzirNfISS_csfp
            Me.PorcBaseCalculoIRRF_csfp = objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoIRRF_csfp
            Me.PorcIRRF_csfp = objCodigoServicoFiscalPessoaInfo.PorcIRRF_csfp
            Me.DeduzirNfIRRF_csfp = objCodigoServicoFiscalPessoaInfo.DeduzirNfIRRF_csfp
            Me.ReterINSSMenorQueMinimo_csfp = objCodigoServicoFiscalPessoaInfo.ReterINSSMenorQueMinimo_csfp
            Me.PorcBaseCalculoINSS_csfp = objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoINSS_csfp
            Me.PorcINSS_csfp = objCodigoServicoFiscalPessoaInfo.PorcINSS_csfp
            Me.DeduzirNfINSS_csfp = objCodigoServicoFiscalPessoaInfo.DeduzirNfINSS_csfp
            Me.PorcBaseCalculoPIS_csfp = objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoPIS_csfp
            Me.PorcPIS_csfp = objCodigoServicoFiscalPessoaInfo.PorcPIS_csfp
            Me.DeduzirNfPIS_csfp = objCodigoServicoFiscalPessoaInfo.DeduzirNfPIS_csfp
            Me.PorcBaseCalculoCOFINS_csfp = objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoCOFINS_csfp
            Me.PorcCOFINS_csfp = objCodigoServicoFiscalPessoaInfo.PorcCOFINS_csfp
            Me.DeduzirNfCOFINS_csfp = objCodigoServicoFiscalPessoaInfo.DeduzirNfCOFINS_csfp
            Me.PorcBaseCalculoCSLL_csfp = objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoCSLL_csfp
            Me.PorcCSLL_csfp = objCodigoServicoFiscalPessoaInfo.PorcCSLL_csfp
            Me.DeduzirNfCSLL_csfp = objCodigoServicoFiscalPessoaInfo.DeduzirNfCSLL_csfp
            Me.PorcBaseCalculoINSSAdicional_csfp = objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoINSSAdicional_csfp
            Me.PorcINSSAdicional_csfp = objCodigoServicoFiscalPessoaInfo.PorcINSSAdicional_csfp
            Me.DeduzirNfINSSAdicional_csfp = objCodigoServicoFiscalPessoaInfo.DeduzirNfINSSAdicional_csfp
            ' TipoINSSAdicional_csfp is the only column whose NULL is carried over from the
            ' info object. Every other column always receives the info's typed value, so a
            ' NULL there cannot be passed through this method.
            If objCodigoServicoFiscalPessoaInfo.IsColumnNull(objCodigoServicoFiscalPessoaInfo.ColumnNames().TipoINSSAdicional_csfp) Then
                ' The column name comes from the info's own ColumnNames(), so it has to equal this
                ' entity's constant for the NULL to land on the right column.
                Me.SetColumnNull(objCodigoServicoFiscalPessoaInfo.ColumnNames().TipoINSSAdicional_csfp)
            Else
                Me.TipoINSSAdicional_csfp = objCodigoServicoFiscalPessoaInfo.TipoINSSAdicional_csfp
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Inserir Método"

    ''' <summary>
    ''' Validates, then hands the info to the base Insert. Unlike AddNew(info), this method does
    ''' no search for an existing key.
    ''' </summary>
    Public Sub Insert(ByVal objCodigoServicoFiscalPessoaInfo As CodigoServicoFiscalPessoaInfo)
        Try
            ValidaDados(objCodigoServicoFiscalPessoaInfo)

            ' Validation ran first, so an info that fails validation never reaches MyBase.Insert.
            MyBase.Insert(objCodigoServicoFiscalPessoaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Alterar Método"

    ''' <summary>
    ''' Validates, then hands the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCodigoServicoFiscalPessoaInfo As CodigoServicoFiscalPessoaInfo)
        Try

            ValidaDados(objCodigoServicoFiscalPessoaInfo)

            ' Validation ran first, so an info that fails validation never reaches MyBase.Alter.
            MyBase.Alter(objCodigoServicoFiscalPessoaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Excluir Método"

    ''' <summary>
    ''' Builds an info holding only the two keys and reuses Delete(info), so both overloads run
    ''' the same steps.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_csfp As Integer, ByVal NumCsf_csfp As Integer)
        Try

            ValidaDELETE(CodPes_csfp, NumCsf_csfp)

            ' Only the key pair is set on this info. The other overload passes it to MyBase.Delete
            ' and then searches the loaded rows with those keys.
            Dim filter As CodigoServicoFiscalPessoaInfo = New CodigoServicoFiscalPessoaInfo
            filter.NumCsf_csfp = NumCsf_csfp
            filter.CodPes_csfp = CodPes_csfp

            ' Resolves to the Delete overload that takes an info, so both entry points share one
            ' path from here on.
            Me.Delete(filter)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' MyBase.Delete runs first. The loaded rows are touched only after it returns without
    ''' throwing, so if it throws, the loaded set stays exactly as it was.
    ''' </summary>
    Public Sub Delete(ByVal objCodigoServicoFiscalPessoaInfo As CodigoServicoFiscalPessoaInfo)
        Dim objCodigoServicoFiscalPessoa As New CodigoServicoFiscalPessoa()

        Try

            ValidaDELETE(objCodigoServicoFiscalPessoaInfo.CodPes_csfp, objCodigoServicoFiscalPessoaInfo.NumCsf_csfp)

            MyBase.Delete(objCodigoServicoFiscalPessoaInfo)

            ' With nothing loaded there is no local row to remove, and no position or filter to
            ' save.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey below moves the cursor. This call saves the position and
                ' filter, and RestaurarPosicaoFiltro puts them back once the local row is
                ' gone.
                Me.ArmazenarPosicaoEFiltro()

                ' This is a fresh info holding only the key pair, so the search matches on the
                ' keys alone and not on other values carried by the argument.
                Dim filter As CodigoServicoFiscalPessoaInfo = New CodigoServicoFiscalPessoaInfo
                filter.NumCsf_csfp = objCodigoServicoFiscalPessoaInfo.NumCsf_csfp
                filter.CodPes_csfp = objCodigoServicoFiscalPessoaInfo.CodPes_csfp
                FindByPrimaryKey(filter)
                ' When the deleted row was not among the loaded rows, nothing is removed
                ' locally.
                If Not Me.DefaultView.EOF Then
                    ' Removes the matching row from the loaded set so it matches the table
                    ' without a reload. Only the current row is affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Commits the local deletion for the current row only, so other pending
                    ' changes in the loaded set stay pending.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was removed, so the caller's position and filter come
                ' back in both cases.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData Método"

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where BOF or EOF
    ''' is true, no field is copied and a blank info is returned, never Nothing.
    ''' </summary>
    Public Function GetInfoData() As CodigoServicoFiscalPessoaInfo
        Dim objCodigoServicoFiscalPessoaInfo As New CodigoServicoFiscalPessoaInfo()

        ' AndAlso stops at EOF, so BOF is read only when EOF is false. Both must be false for a
        ' row to be current.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

            ' Only TipoINSSAdicional_csfp is checked for NULL. Every other field is read straight
            ' through its typed getter, whatever the column holds.
            objCodigoServicoFiscalPessoaInfo.NumCsf_csfp = Me.NumCsf_csfp
            objCodigoServicoFiscalPessoaInfo.CodPes_csfp = Me.CodPes_csfp
            objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoISS_csfp = Me.PorcBaseCalculoISS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcISS_csfp = Me.PorcISS_csfp
            objCodigoServicoFiscalPessoaInfo.DeduzirNfISS_csfp = Me.DeduzirNfISS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoIRRF_csfp = Me.PorcBaseCalculoIRRF_csfp
            objCodigoServicoFiscalPessoaInfo.PorcIRRF_csfp = Me.PorcIRRF_csfp
            objCodigoServicoFiscalPessoaInfo.DeduzirNfIRRF_csfp = Me.DeduzirNfIRRF_csfp
            objCodigoServicoFiscalPessoaInfo.ReterINSSMenorQueMinimo_csfp = Me.ReterINSSMenorQueMinimo_csfp
            objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoINSS_csfp = Me.PorcBaseCalculoINSS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcINSS_csfp = Me.PorcINSS_csfp
            objCodigoServicoFiscalPessoaInfo.DeduzirNfINSS_csfp = Me.DeduzirNfINSS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoPIS_csfp = Me.PorcBaseCalculoPIS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcPIS_csfp = Me.PorcPIS_csfp
            objCodigoServicoFiscalPessoaInfo.DeduzirNfPIS_csfp = Me.DeduzirNfPIS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoCOFINS_csfp = Me.PorcBaseCalculoCOFINS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcCOFINS_csfp = Me.PorcCOFINS_csfp
            objCodigoServicoFiscalPessoaInfo.DeduzirNfCOFINS_csfp = Me.DeduzirNfCOFINS_csfp
            objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoCSLL_csfp = Me.PorcBaseCalculoCSLL_csfp
            objCodigoServicoFiscalPessoaInfo.PorcCSLL_csfp = Me.PorcCSLL_csfp
            objCodigoServicoFiscalPessoaInfo.DeduzirNfCSLL_csfp = Me.DeduzirNfCSLL_csfp
            objCodigoServicoFiscalPessoaInfo.PorcBaseCalculoINSSAdicional_csfp = Me.PorcBaseCalculoINSSAdicional_csfp
            objCodigoServicoFiscalPessoaInfo.PorcINSSAdicional_csfp = Me.PorcINSSAdicional_csfp
            objCodigoServicoFiscalPessoaInfo.DeduzirNfINSSAdicional_csfp = Me.DeduzirNfINSSAdicional_csfp
            ' A NULL TipoINSSAdicional_csfp is not copied, so the returned info keeps its own
            ' default for that field.
            If Not Me.IsColumnNull(ColumnNames.TipoINSSAdicional_csfp) Then
                objCodigoServicoFiscalPessoaInfo.TipoINSSAdicional_csfp = Me.TipoINSSAdicional_csfp
            End If

        End If

        ' The caller always receives an info object, filled or blank, and has to inspect its
        ' values to tell the two apart.
        Return objCodigoServicoFiscalPessoaInfo

    End Function

#End Region

End Class
