' Holds one row of the ControleComissao table as a COM-visible property bag derived from Info. A
' row is built with the parameterless constructor and assignments, or with the 38-argument
' constructor, which routes each value through its Overridable property. Many columns keep a
' Nullable backing field behind a plain-typed property, so they cannot be read until assigned.
' ColumnNames lazily creates a per-row column-names object and reuses it afterward.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual builds a COM class interface from the public members, including inherited ones, with
''' dispatch IDs that follow member order. Adding, removing or moving a property changes the layout
''' that early-bound COM clients use.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ControleComissaoInfo
    Inherits Info
#Region "Constructors"
    ''' <summary>
    ''' Leaves Strings as Nothing, plain numbers as 0 and Nullable backing fields without a value,
    ''' so those properties throw on read until set.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The argument order starts Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc,
    ''' NumComissao_ctrc, which differs from ControleComissaoHistInfo, and this constructor has no
    ''' NumVhist_ctrc. CodPes_ctrc, NumVend_ctrc and NumComissao_ctrc are all Integer, so a
    ''' misplaced positional argument compiles silently. Because each parameter is a plain type,
    ''' Nothing becomes 0 or Date.MinValue and is stored as a present value.
    ''' </summary>
    Public Sub New(ByVal Empresa_ctrc As Short _
                  , ByVal CodPes_ctrc As Integer _
                  , ByVal Obra_ctrc As String _
                  , ByVal NumVend_ctrc As Integer _
                  , ByVal NumComissao_ctrc As Integer _
                  , ByVal CodCargo_ctrc As String _
                  , ByVal ValComissao_ctrc As Double _
                  , ByVal DataPgto_ctrc As Date _
                  , ByVal PorcentVenda_ctrc As Double _
                  , ByVal Status_ctrc As Byte _
                  , ByVal GerarProcesso_ctrc As Byte _
                  , ByVal NumProc_ctrc As Integer _
                  , ByVal DataLiberacao_ctrc As Date _
                  , ByVal UsrPagou_ctrc As String _
                  , ByVal UsrCancelou_ctrc As String _
                  , ByVal DataCancelou_ctrc As Date _
                  , ByVal Obs_ctrc As String _
                  , ByVal Anexos_ctrc As Byte _
                  , ByVal EmpresaProc_ctrc As Short _
                  , ByVal ObraProc_ctrc As String _
                  , ByVal DataAcrescimo_ctrc As Date _
                  , ByVal UsrAcrescimo_ctrc As String _
                  , ByVal ValAcrescimo_ctrc As Double _
                  , ByVal DataDesconto_ctrc As Date _
                  , ByVal UsrDesconto_ctrc As String _
                  , ByVal ValDesconto_ctrc As Double _
                  , ByVal PgtoDireto_ctrc As Byte _
                  , ByVal TipoLanc_ctrc As Byte _
                  , ByVal NumRecibo_ctrc As Integer _
                  , ByVal UsrLiberacao_ctrc As String _
                  , ByVal EmpresaBanco_ctrc As Short _
                  , ByVal NumeroBanco_ctrc As Short _
                  , ByVal ContaBanco_ctrc As String _
                  , ByVal DataPrevPgto_ctrc As Date _
                  , ByVal NumParc_ctrc As Integer _
                  , ByVal NumParcGer_ctc As Integer _
                  , ByVal TipoPar_ctc As String _
                  , ByVal StatusEscritura_ctc As Integer)
        ' Goes through the Overridable properties, so a subclass's setter override runs here
        ' before that subclass's field initializers and constructor body.
        Me.Empresa_ctrc = Empresa_ctrc
        Me.CodPes_ctrc = CodPes_ctrc
        Me.Obra_ctrc = Obra_ctrc
        Me.NumVend_ctrc = NumVend_ctrc
        Me.NumComissao_ctrc = NumComissao_ctrc
        Me.CodCargo_ctrc = CodCargo_ctrc
        Me.ValComissao_ctrc = ValComissao_ctrc
        Me.DataPgto_ctrc = DataPgto_ctrc
        Me.PorcentVenda_ctrc = PorcentVenda_ctrc
        Me.Status_ctrc = Status_ctrc
        Me.GerarProcesso_ctrc = GerarProcesso_ctrc
        Me.NumProc_ctrc = NumProc_ctrc
        Me.DataLiberacao_ctrc = DataLiberacao_ctrc
        Me.UsrPagou_ctrc = UsrPagou_ctrc
        Me.UsrCancelou_ctrc = UsrCancelou_ctrc
        Me.DataCancelou_ctrc = DataCancelou_ctrc
        Me.Obs_ctrc = Obs_ctrc
        Me.Anexos_ctrc = Anexos_ctrc
        Me.EmpresaProc_ctrc = EmpresaProc_ctrc
        Me.ObraProc_ctrc = ObraProc_ctrc
        Me.DataAcrescimo_ctrc = DataAcrescimo_ctrc
        Me.UsrAcrescimo_ctrc = UsrAcrescimo_ctrc
        Me.ValAcrescimo_ctrc = ValAcrescimo_ctrc
        Me.DataDesconto_ctrc = DataDesconto_ctrc
        Me.UsrDesconto_ctrc = UsrDesconto_ctrc
        Me.ValDesconto_ctrc = ValDesconto_ctrc
        Me.PgtoDireto_ctrc = PgtoDireto_ctrc
        Me.TipoLanc_ctrc = TipoLanc_ctrc
        Me.NumRecibo_ctrc = NumRecibo_ctrc
        Me.UsrLiberacao_ctrc = UsrLiberacao_ctrc
        Me.EmpresaBanco_ctrc = EmpresaBanco_ctrc
        Me.NumeroBanco_ctrc = NumeroBanco_ctrc
        Me.ContaBanco_ctrc = ContaBanco_ctrc
        Me.DataPrevPgto_ctrc = DataPrevPgto_ctrc
        Me.NumParc_ctrc = NumParc_ctrc
        ' From here the names use the _ctc suffix, and named arguments must match it exactly.
        Me.NumParcGer_ctc = NumParcGer_ctc
        Me.TipoPar_ctc = TipoPar_ctc
        Me.StatusEscritura_ctc = StatusEscritura_ctc
    End Sub
#End Region
#Region "Properties for table ControleComissao"
    ''' <summary>
    ''' Plain Short: -32768 to 32767, and 0 on a new row.
    ''' </summary>
    Private _Empresa_ctrc As Short
    Overridable Property Empresa_ctrc() As Short
        Get
            Return Me._Empresa_ctrc
        End Get
        Set(ByVal value As Short)
            Me._Empresa_ctrc = value
        End Set
    End Property
    Private _CodPes_ctrc As Integer
    Overridable Property CodPes_ctrc() As Integer
        Get
            Return Me._CodPes_ctrc
        End Get
        Set(ByVal value As Integer)
            Me._CodPes_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' A String column, so it reads Nothing on a new row.
    ''' </summary>
    Private _Obra_ctrc As String
    Overridable Property Obra_ctrc() As String
        Get
            Return Me._Obra_ctrc
        End Get
        Set(ByVal value As String)
            Me._Obra_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Spelled NumVend_ctrc here but NumVenda_ctrc in ControleComissaoHistInfo, so copying a row
    ''' between the two types needs an explicit mapping.
    ''' </summary>
    Private _NumVend_ctrc As Integer
    Overridable Property NumVend_ctrc() As Integer
        Get
            Return Me._NumVend_ctrc
        End Get
        Set(ByVal value As Integer)
            Me._NumVend_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Plain Integer that reads 0 when never assigned.
    ''' </summary>
    Private _NumComissao_ctrc As Integer
    Overridable Property NumComissao_ctrc() As Integer
        Get
            Return Me._NumComissao_ctrc
        End Get
        Set(ByVal value As Integer)
            Me._NumComissao_ctrc = value
        End Set
    End Property
    Private _CodCargo_ctrc As String
    Overridable Property CodCargo_ctrc() As String
        Get
            Return Me._CodCargo_ctrc
        End Get
        Set(ByVal value As String)
            Me._CodCargo_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Plain Double, so it reads 0 on a new row and has no empty state.
    ''' </summary>
    Private _ValComissao_ctrc As Double
    Overridable Property ValComissao_ctrc() As Double
        Get
            Return Me._ValComissao_ctrc
        End Get
        Set(ByVal value As Double)
            Me._ValComissao_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' A Nullable(Of Date) field behind a Date property: the getter converts it back to Date, and
    ''' the setter always stores a present value. After the first assignment the column cannot be
    ''' emptied through this property.
    ''' </summary>
    Private _DataPgto_ctrc As Nullable(Of Date)
    Overridable Property DataPgto_ctrc() As Date
        Get
            ' This conversion reads Value and throws InvalidOperationException if nothing has been
            ' stored.
            Return Me._DataPgto_ctrc
        End Get
        Set(ByVal value As Date)
            ' Nothing passed here arrives as Date.MinValue and is kept as a real value.
            Me._DataPgto_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Example: reading this on a new row throws. After PorcentVenda_ctrc = 1.5, the getter returns
    ''' 1.5.
    ''' </summary>
    Private _PorcentVenda_ctrc As Nullable(Of Double)
    Overridable Property PorcentVenda_ctrc() As Double
        Get
            Return Me._PorcentVenda_ctrc
        End Get
        Set(ByVal value As Double)
            Me._PorcentVenda_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Byte: only 0 to 255. Anything wider overflows during the caller's conversion, before the
    ''' setter runs.
    ''' </summary>
    Private _Status_ctrc As Byte
    Overridable Property Status_ctrc() As Byte
        Get
            Return Me._Status_ctrc
        End Get
        Set(ByVal value As Byte)
            Me._Status_ctrc = value
        End Set
    End Property
    Private _GerarProcesso_ctrc As Byte
    Overridable Property GerarProcesso_ctrc() As Byte
        Get
            Return Me._GerarProcesso_ctrc
        End Get
        Set(ByVal value As Byte)
            Me._GerarProcesso_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning 0 stores a present 0, indistinguishable afterward from a real process number 0.
    ''' </summary>
    Private _NumProc_ctrc As Nullable(Of Integer)
    Overridable Property NumProc_ctrc() As Integer
        Get
            Return Me._NumProc_ctrc
        End Get
        Set(ByVal value As Integer)
            Me._NumProc_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Like every Nullable Date column here, it throws when read before assignment.
    ''' </summary>
    Private _DataLiberacao_ctrc As Nullable(Of Date)
    Overridable Property DataLiberacao_ctrc() As Date
        Get
            Return Me._DataLiberacao_ctrc
        End Get
        Set(ByVal value As Date)
            Me._DataLiberacao_ctrc = value
        End Set
    End Property
    Private _UsrPagou_ctrc As String
    Overridable Property UsrPagou_ctrc() As String
        Get
            Return Me._UsrPagou_ctrc
        End Get
        Set(ByVal value As String)
            Me._UsrPagou_ctrc = value
        End Set
    End Property
    Private _UsrCancelou_ctrc As String
    Overridable Property UsrCancelou_ctrc() As String
        Get
            Return Me._UsrCancelou_ctrc
        End Get
        Set(ByVal value As String)
            Me._UsrCancelou_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same read-before-assign rule as DataLiberacao_ctrc.
    ''' </summary>
    Private _DataCancelou_ctrc As Nullable(Of Date)
    Overridable Property DataCancelou_ctrc() As Date
        Get
            Return Me._DataCancelou_ctrc
        End Get
        Set(ByVal value As Date)
            Me._DataCancelou_ctrc = value
        End Set
    End Property
    Private _Obs_ctrc As String
    Overridable Property Obs_ctrc() As String
        Get
            Return Me._Obs_ctrc
        End Get
        Set(ByVal value As String)
            Me._Obs_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Nullable Byte: it throws until set and accepts 0 to 255.
    ''' </summary>
    Private _Anexos_ctrc As Nullable(Of Byte)
    Overridable Property Anexos_ctrc() As Byte
        Get
            Return Me._Anexos_ctrc
        End Get
        Set(ByVal value As Byte)
            Me._Anexos_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' A new row reads 0 from Empresa_ctrc, but this Nullable Short throws.
    ''' </summary>
    Private _EmpresaProc_ctrc As Nullable(Of Short)
    Overridable Property EmpresaProc_ctrc() As Short
        Get
            Return Me._EmpresaProc_ctrc
        End Get
        Set(ByVal value As Short)
            Me._EmpresaProc_ctrc = value
        End Set
    End Property
    Private _ObraProc_ctrc As String
    Overridable Property ObraProc_ctrc() As String
        Get
            Return Me._ObraProc_ctrc
        End Get
        Set(ByVal value As String)
            Me._ObraProc_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' The date is Nullable while ValAcrescimo_ctrc is plain, so on a new row the value reads 0 but
    ''' the date throws.
    ''' </summary>
    Private _DataAcrescimo_ctrc As Nullable(Of Date)
    Overridable Property DataAcrescimo_ctrc() As Date
        Get
            Return Me._DataAcrescimo_ctrc
        End Get
        Set(ByVal value As Date)
            Me._DataAcrescimo_ctrc = value
        End Set
    End Property
    Private _UsrAcrescimo_ctrc As String
    Overridable Property UsrAcrescimo_ctrc() As String
        Get
            Return Me._UsrAcrescimo_ctrc
        End Get
        Set(ByVal value As String)
            Me._UsrAcrescimo_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Plain Double that defaults to 0.
    ''' </summary>
    Private _ValAcrescimo_ctrc As Double
    Overridable Property ValAcrescimo_ctrc() As Double
        Get
            Return Me._ValAcrescimo_ctrc
        End Get
        Set(ByVal value As Double)
            Me._ValAcrescimo_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Nullable, unlike the plain ValDesconto_ctrc that accompanies it.
    ''' </summary>
    Private _DataDesconto_ctrc As Nullable(Of Date)
    Overridable Property DataDesconto_ctrc() As Date
        Get
            Return Me._DataDesconto_ctrc
        End Get
        Set(ByVal value As Date)
            Me._DataDesconto_ctrc = value
        End Set
    End Property
    Private _UsrDesconto_ctrc As String
    Overridable Property UsrDesconto_ctrc() As String
        Get
            Return Me._UsrDesconto_ctrc
        End Get
        Set(ByVal value As String)
            Me._UsrDesconto_ctrc = value
        End Set
    End Property
    Private _ValDesconto_ctrc As Double
    Overridable Property ValDesconto_ctrc() As Double
        Get
            Return Me._ValDesconto_ctrc
        End Get
        Set(ByVal value As Double)
            Me._ValDesconto_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Plain Byte: it defaults to 0 and holds 0 to 255.
    ''' </summary>
    Private _PgtoDireto_ctrc As Byte
    Overridable Property PgtoDireto_ctrc() As Byte
        Get
            Return Me._PgtoDireto_ctrc
        End Get
        Set(ByVal value As Byte)
            Me._PgtoDireto_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Same plain Byte behaviour as PgtoDireto_ctrc.
    ''' </summary>
    Private _TipoLanc_ctrc As Byte
    Overridable Property TipoLanc_ctrc() As Byte
        Get
            Return Me._TipoLanc_ctrc
        End Get
        Set(ByVal value As Byte)
            Me._TipoLanc_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Nullable Integer that must be assigned before it is read.
    ''' </summary>
    Private _NumRecibo_ctrc As Nullable(Of Integer)
    Overridable Property NumRecibo_ctrc() As Integer
        Get
            Return Me._NumRecibo_ctrc
        End Get
        Set(ByVal value As Integer)
            Me._NumRecibo_ctrc = value
        End Set
    End Property
    Private _UsrLiberacao_ctrc As String
    Overridable Property UsrLiberacao_ctrc() As String
        Get
            Return Me._UsrLiberacao_ctrc
        End Get
        Set(ByVal value As String)
            Me._UsrLiberacao_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' EmpresaBanco_ctrc and NumeroBanco_ctrc are Nullable Short and throw until set, while
    ''' ContaBanco_ctrc is a String that reads Nothing.
    ''' </summary>
    Private _EmpresaBanco_ctrc As Nullable(Of Short)
    Overridable Property EmpresaBanco_ctrc() As Short
        Get
            Return Me._EmpresaBanco_ctrc
        End Get
        Set(ByVal value As Short)
            Me._EmpresaBanco_ctrc = value
        End Set
    End Property
    Private _NumeroBanco_ctrc As Nullable(Of Short)
    Overridable Property NumeroBanco_ctrc() As Short
        Get
            Return Me._NumeroBanco_ctrc
        End Get
        Set(ByVal value As Short)
            Me._NumeroBanco_ctrc = value
        End Set
    End Property
    Private _ContaBanco_ctrc As String
    Overridable Property ContaBanco_ctrc() As String
        Get
            Return Me._ContaBanco_ctrc
        End Get
        Set(ByVal value As String)
            Me._ContaBanco_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' Nullable Date, so it follows the read-before-assign rule.
    ''' </summary>
    Private _DataPrevPgto_ctrc As Nullable(Of Date)
    Overridable Property DataPrevPgto_ctrc() As Date
        Get
            Return Me._DataPrevPgto_ctrc
        End Get
        Set(ByVal value As Date)
            Me._DataPrevPgto_ctrc = value
        End Set
    End Property
    ''' <summary>
    ''' NumParc_ctrc and NumParcGer_ctc both sit on Nullable Integer fields.
    ''' </summary>
    Private _NumParc_ctrc As Nullable(Of Integer)
    Overridable Property NumParc_ctrc() As Integer
        Get
            Return Me._NumParc_ctrc
        End Get
        Set(ByVal value As Integer)
            Me._NumParc_ctrc = value
        End Set
    End Property
    Private _NumParcGer_ctc As Nullable(Of Integer)
    Overridable Property NumParcGer_ctc() As Integer
        Get
            Return Me._NumParcGer_ctc
        End Get
        Set(ByVal value As Integer)
            Me._NumParcGer_ctc = value
        End Set
    End Property
    ''' <summary>
    ''' String, so it reads Nothing instead of throwing.
    ''' </summary>
    Private _TipoPar_ctc As String
    Overridable Property TipoPar_ctc() As String
        Get
            Return Me._TipoPar_ctc
        End Get
        Set(ByVal value As String)
            Me._TipoPar_ctc = value
        End Set
    End Property
    ''' <summary>
    ''' Last Nullable-backed column; reading it before assignment throws.
    ''' </summary>
    Private _StatusEscritura_ctc As Nullable(Of Integer)
    Overridable Property StatusEscritura_ctc() As Integer
        Get
            Return Me._StatusEscritura_ctc
        End Get
        Set(ByVal value As Integer)
            Me._StatusEscritura_ctc = value
        End Set
    End Property
#End Region
#Region "Column Names"
    ''' <summary>
    ''' The first call creates the column-names object and stores it in the field, and later calls
    ''' return that same object, one per row instance.
    ''' </summary>
    Public Function ColumnNames() As _ControleComissao.ControleComissaoColumnNames
        If (_ControleComissaoColumnNames Is Nothing) Then
            Me._ControleComissaoColumnNames = New _ControleComissao.ControleComissaoColumnNames
        End If
        Return Me._ControleComissaoColumnNames
    End Function
    ''' <summary>
    ''' Stays Nothing until ColumnNames first runs; no other member assigns it.
    ''' </summary>
    Private _ControleComissaoColumnNames As _ControleComissao.ControleComissaoColumnNames
#End Region
End Class
