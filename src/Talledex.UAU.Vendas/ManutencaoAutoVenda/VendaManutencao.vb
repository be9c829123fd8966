' Gathers, for one sale, its identifying data (company, obra, number, sale date, residue base
' date, block/stage, reajuste period) and the state of four maintenance actions: first-interest
' date, reajuste date, due date and index insertion. Each action has an Alterar/Inserir flag, a
' matching Valido flag, a Log builder and a SQL builder, and the sale adds its own validity flag,
' log and attachment messages. All builders exist from construction, so callers append through the
' getters and text accumulates until a setter swaps the instance.
Imports System.Text

Namespace ManutencaoAutoVenda

    ''' <summary>
    ''' COM callers create instances through the implicit parameterless constructor, so every field
    ''' initializer below runs for them as well.
    ''' </summary>
    <ComClass()>
    Public Class VendaManutencao
        Implements IDisposable

        Private disposedValue As Boolean

#Region "ATRIBUTOS COM CONTROLE DISPOSABLE"

#End Region

#Region "ATRIBUTOS GERAIS"

        Private _Empresa As Short
        Private _Obra As String
        Private _NumVenda As Integer
        Private _DataVenda As DateTime
        Private _DataBaseResiduo As DateTime
        Private _BlocoEtapa As Integer
        ''' <summary>
        ''' Starts at 1, not 0, so PeriodoMesReajuste reads 1 until set; the other numeric fields
        ''' start at 0.
        ''' </summary>
        Private _PeriodoMesReajuste As Short = 1
        ''' <summary>
        ''' Every StringBuilder field is created with the instance, so a getter returns Nothing only
        ''' after a caller has assigned Nothing through the setter.
        ''' </summary>
        Private _MensagensAnexos As New StringBuilder
        ''' <summary>
        ''' Like every Boolean here, this starts False. Each action therefore reads as neither
        ''' flagged nor valid until a caller sets it.
        ''' </summary>
        Private _VendaValida As Boolean
        Private _LogVendaValida As New StringBuilder
        ''' <summary>
        ''' The four members from here repeat for reajuste, due date and index insertion: flag,
        ''' Valido flag, log builder, SQL builder. Nothing here links them: setting a flag neither
        ''' fills nor clears its builders.
        ''' </summary>
        Private _AlterarDataPrimeiroJuro As Boolean
        Private _AlterarDataPrimeiroJuroValido As Boolean
        Private _LogAlterarDataPrimeiroJuros As New StringBuilder
        ''' <summary>
        ''' Kept as a StringBuilder so several statements can be appended in turn. Its text is
        ''' whatever callers append; this class neither reads nor checks it.
        ''' </summary>
        Private _SQLAlterarDataPrimeiroJuro As New StringBuilder
        Private _AlterarDataReajuste As Boolean
        Private _AlterarDataReajusteValido As Boolean
        Private _LogAlterarDataReajustes As New StringBuilder
        Private _SQLAlterarDataReajuste As New StringBuilder
        Private _AlterarDataVencimento As Boolean
        Private _AlterarDataVencimentoValido As Boolean
        Private _LogAlterarDataVencimentos As New StringBuilder
        Private _SQLAlterarDataVencimento As New StringBuilder
        Private _InserirIndiceReajustePlanoIndexador As Boolean
        Private _InserirIndiceReajustePlanoIndexadorValido As Boolean
        Private _LogInserirIndiceReajustePlanoIndexador As New StringBuilder
        ''' <summary>
        ''' This name has an extra "De" that the matching flag and log members lack, so code
        ''' referring to it must use that spelling.
        ''' </summary>
        Private _SQLInserirIndiceDeReajustePlanoIndexador As New StringBuilder

#End Region

#Region "MÉTODOS IDispose"

        ''' <summary>
        ''' Releases nothing: the StringBuilders are managed objects that need no disposal. The body
        ''' only sets the flag, and the builders keep their text after Dispose.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                End If

                disposedValue = True
            End If
        End Sub

        ''' <summary>
        ''' The object stays fully usable afterwards, because no property checks disposedValue.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region

#Region "PROPRIEDADES"

        Public Property Empresa() As Short
            Get
                Return _Empresa
            End Get
            Set(ByVal Value As Short)
                _Empresa = Value
            End Set
        End Property

        Public Property Obra As String
            Get
                Return _Obra
            End Get
            Set(ByVal Value As String)
                _Obra = Value
            End Set
        End Property

        Public Property NumVenda() As Integer
            Get
                Return _NumVenda
            End Get
            Set(ByVal Value As Integer)
                _NumVenda = Value
            End Set
        End Property

        ''' <summary>
        ''' DataVenda and DataBaseResiduo default to DateTime.MinValue, and no order between them is
        ''' enforced.
        ''' </summary>
        Public Property DataVenda As DateTime
            Get
                Return _DataVenda
            End Get
            Set(ByVal Value As DateTime)
                _DataVenda = Value
            End Set
        End Property

        Public Property DataBaseResiduo As DateTime
            Get
                Return _DataBaseResiduo
            End Get
            Set(ByVal Value As DateTime)
                _DataBaseResiduo = Value
            End Set
        End Property

        Public Property BlocoEtapa() As Integer
            Get
                Return _BlocoEtapa
            End Get
            Set(ByVal Value As Integer)
                _BlocoEtapa = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored unchecked, so 0 or a negative period can be set, replacing the default of 1.
        ''' </summary>
        Public Property PeriodoMesReajuste() As Short
            Get
                Return _PeriodoMesReajuste
            End Get
            Set(ByVal Value As Short)
                _PeriodoMesReajuste = Value
            End Set
        End Property

        ''' <summary>
        ''' The getter hands out the builder itself, so text appended by one caller is seen by every
        ''' later reader of MensagensAnexos.
        ''' </summary>
        Public Property MensagensAnexos() As StringBuilder
            Get
                Return _MensagensAnexos
            End Get
            Set(ByVal Value As StringBuilder)
                ' Assigning a new builder hides everything appended to the old one from later
                ' readers. A caller still holding the old reference keeps appending to an object
                ' this property no longer returns.
                _MensagensAnexos = Value
            End Set
        End Property

        Public Property VendaValida() As Boolean
            Get
                Return _VendaValida
            End Get
            Set(ByVal Value As Boolean)
                _VendaValida = Value
            End Set
        End Property

        ''' <summary>
        ''' Same shared-builder behaviour as MensagensAnexos: appends go straight into the
        ''' instance's field.
        ''' </summary>
        Public Property LogVendaValida() As StringBuilder
            Get
                Return _LogVendaValida
            End Get
            Set(ByVal Value As StringBuilder)
                _LogVendaValida = Value
            End Set
        End Property

        Public Property AlterarDataPrimeiroJuro() As Boolean
            Get
                Return _AlterarDataPrimeiroJuro
            End Get
            Set(ByVal Value As Boolean)
                _AlterarDataPrimeiroJuro = Value
            End Set
        End Property

        ''' <summary>
        ''' Written only by callers. This class sets it to True nowhere, so it reads False until
        ''' someone validates the first-interest change.
        ''' </summary>
        Public Property AlterarDataPrimeiroJuroValido() As Boolean
            Get
                Return _AlterarDataPrimeiroJuroValido
            End Get
            Set(ByVal Value As Boolean)
                _AlterarDataPrimeiroJuroValido = Value
            End Set
        End Property

        Public Property LogAlterarDataPrimeiroJuros() As StringBuilder
            Get
                Return _LogAlterarDataPrimeiroJuros
            End Get
            Set(ByVal Value As StringBuilder)
                _LogAlterarDataPrimeiroJuros = Value
            End Set
        End Property

        ''' <summary>
        ''' The returned builder is the live one: clearing or appending through it changes what
        ''' every other reader of this property sees.
        ''' </summary>
        Public Property SQLAlterarDataPrimeiroJuro() As StringBuilder
            Get
                Return _SQLAlterarDataPrimeiroJuro
            End Get
            Set(ByVal Value As StringBuilder)
                _SQLAlterarDataPrimeiroJuro = Value
            End Set
        End Property

        Public Property AlterarDataReajuste() As Boolean
            Get
                Return _AlterarDataReajuste
            End Get
            Set(ByVal Value As Boolean)
                _AlterarDataReajuste = Value
            End Set
        End Property

        Public Property AlterarDataReajusteValido() As Boolean
            Get
                Return _AlterarDataReajusteValido
            End Get
            Set(ByVal Value As Boolean)
                _AlterarDataReajusteValido = Value
            End Set
        End Property

        Public Property LogAlterarDataReajustes() As StringBuilder
            Get
                Return _LogAlterarDataReajustes
            End Get
            Set(ByVal Value As StringBuilder)
                _LogAlterarDataReajustes = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as SQLAlterarDataPrimeiroJuro: one shared builder per instance, replaced
        ''' only through this setter.
        ''' </summary>
        Public Property SQLAlterarDataReajuste() As StringBuilder
            Get
                Return _SQLAlterarDataReajuste
            End Get
            Set(ByVal Value As StringBuilder)
                _SQLAlterarDataReajuste = Value
            End Set
        End Property

        Public Property AlterarDataVencimento() As Boolean
            Get
                Return _AlterarDataVencimento
            End Get
            Set(ByVal Value As Boolean)
                _AlterarDataVencimento = Value
            End Set
        End Property

        Public Property AlterarDataVencimentoValido() As Boolean
            Get
                Return _AlterarDataVencimentoValido
            End Get
            Set(ByVal Value As Boolean)
                _AlterarDataVencimentoValido = Value
            End Set
        End Property

        Public Property LogAlterarDataVencimentos() As StringBuilder
            Get
                Return _LogAlterarDataVencimentos
            End Get
            Set(ByVal Value As StringBuilder)
                _LogAlterarDataVencimentos = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the due-date statements. It stays empty until callers append, even if
        ''' AlterarDataVencimento is True.
        ''' </summary>
        Public Property SQLAlterarDataVencimento() As StringBuilder
            Get
                Return _SQLAlterarDataVencimento
            End Get
            Set(ByVal Value As StringBuilder)
                _SQLAlterarDataVencimento = Value
            End Set
        End Property

        Public Property InserirIndiceReajustePlanoIndexador() As Boolean
            Get
                Return _InserirIndiceReajustePlanoIndexador
            End Get
            Set(ByVal Value As Boolean)
                _InserirIndiceReajustePlanoIndexador = Value
            End Set
        End Property

        ''' <summary>
        ''' Set independently of InserirIndiceReajustePlanoIndexador; the class does not require the
        ''' request flag to be True before this one is.
        ''' </summary>
        Public Property InserirIndiceReajustePlanoIndexadorValido() As Boolean
            Get
                Return _InserirIndiceReajustePlanoIndexadorValido
            End Get
            Set(ByVal Value As Boolean)
                _InserirIndiceReajustePlanoIndexadorValido = Value
            End Set
        End Property

        Public Property LogInserirIndiceReajustePlanoIndexador() As StringBuilder
            Get
                Return _LogInserirIndiceReajustePlanoIndexador
            End Get
            Set(ByVal Value As StringBuilder)
                _LogInserirIndiceReajustePlanoIndexador = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the builder stored under the spelling with "De", the only SQL member whose name
        ''' differs from its flag's.
        ''' </summary>
        Public Property SQLInserirIndiceDeReajustePlanoIndexador() As StringBuilder
            Get
                Return _SQLInserirIndiceDeReajustePlanoIndexador
            End Get
            Set(ByVal Value As StringBuilder)
                _SQLInserirIndiceDeReajustePlanoIndexador = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
