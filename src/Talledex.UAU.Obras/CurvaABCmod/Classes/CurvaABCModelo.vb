' Models an ABC curve header and its items for COM and .NET callers, and loads the items from the
' data layer. CurvaABCModelo keeps the header values and, when asked, rebuilds its item list. It
' reads the item rows of its curve, takes each insumo code's description and category from
' InsumosGeral, and asks VerificarInsumoCompradoCurvaABC about that code for EmpresaOrcABC and
' ObraOrcABC. Progress goes out once per row through the ObrasEventos object the header holds.
' ItemCurvaABCModelo carries one item's figures and compares by value over them.
' ConsumoItemCurvaABC carries linked and total quantities and derives a linked percentage and a
' remaining balance from them.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Obras.CurvaABCmod.Classes
Imports System.Reflection.Emit
Imports System.Web.UI.WebControls.Expressions
Imports Talledex.UAU.DAL.Interfaces

Namespace CurvaABCmod.Classes

    ''' <summary>
    ''' AutoDual exposes the public members to COM through a generated dual interface; the members
    ''' marked ComVisible(False) below are left out of it.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class CurvaABCModelo

        ''' <summary>
        ''' Receives one onExecutarAcao call per item row during getListaItensCurvaABC; the
        ''' parameterised constructor replaces this default instance with the caller's object.
        ''' </summary>
        Private EventosStatusProcessamentoCurvaABCValue As New Obras.Eventos.ObrasEventos
        '---------------------------------------------------------------
        Private NumABCValue As Integer
        Private EmpresaOrcABCValue As Integer
        Private ObraOrcABCValue As String
        Private DataABCValue As Date
        Private QuemABCValue As String
        Private DataTerminoABCValue As Date
        Private AtInatABCValue As Byte
        Private DistribuidaABCValue As Byte

        ''' <summary>
        ''' Holds the items built by getListaItensCurvaABC; COM callers cannot see the list property
        ''' and get the items as an array through itensCurvaABCModelo instead.
        ''' </summary>
        Private ListaItensCurvaABCModeloValue As List(Of ItemCurvaABCModelo)


        '---------------------------------------------------------------
        Public Property EventosStatusProcessamentoCurvaABC As Eventos.ObrasEventos
            Get
                Return EventosStatusProcessamentoCurvaABCValue
            End Get
            Set(value As Eventos.ObrasEventos)
                EventosStatusProcessamentoCurvaABCValue = value
            End Set
        End Property
        '---------------------------------------------------------------
        Public Sub New()
            ' -1 marks NumABC and EmpresaOrcABC as not set, and CDate(Nothing) gives
            ' Date.MinValue; the item list starts empty and nothing is loaded.
            NumABCValue = -1
            EmpresaOrcABCValue = -1
            ObraOrcABCValue = ""
            DataABCValue = CDate(Nothing)
            QuemABCValue = ""
            DataTerminoABCValue = CDate(Nothing)
            AtInatABCValue = 0
            DistribuidaABCValue = 0
            ListaItensCurvaABCModeloValue = New List(Of ItemCurvaABCModelo)
        End Sub
        '---------------------------------------------------------------
        Public Sub New(ByVal numABCPar As Integer,
                       ByVal empresaOrcABCPar As Integer,
                       ByVal obraOrcABCPar As String,
                       ByVal dataABCPar As Date,
                       ByVal quemABCPar As String,
                       ByVal dataTerminoABCPar As Date,
                       ByVal atInatABCPar As Byte,
                       ByVal distribuidaABCPar As Byte,
                       ByVal getListaItensCurvaABCPar As Boolean,
                       ByRef eventosStatusProcessamentoCurvaABCpar As Eventos.ObrasEventos)
            ' Assigned first because the optional load at the end of this constructor raises its
            ' progress events through this object.
            EventosStatusProcessamentoCurvaABCValue = eventosStatusProcessamentoCurvaABCpar

            ' Every header field is set before the load, since it reads NumABCValue for the query
            ' and EmpresaOrcABC and ObraOrcABC for each item.
            NumABCValue = numABCPar
            EmpresaOrcABCValue = empresaOrcABCPar
            ObraOrcABCValue = obraOrcABCPar
            DataABCValue = dataABCPar
            QuemABCValue = quemABCPar
            DataTerminoABCValue = dataTerminoABCPar
            AtInatABCValue = atInatABCPar
            DistribuidaABCValue = distribuidaABCPar


            ' The list is created even when the load is skipped, so ListaItensCurvaABCModelo is
            ' then empty rather than Nothing.
            ListaItensCurvaABCModeloValue = New List(Of ItemCurvaABCModelo)
            If getListaItensCurvaABCPar = True Then getListaItensCurvaABC()

        End Sub

        '---------------------------------------------------------------
        Public Property NumABC() As Integer
            Get
                Return NumABCValue
            End Get
            Set(ByVal value As Integer)
                NumABCValue = value
            End Set
        End Property

        Public Property EmpresaOrcABC() As Integer
            Get
                Return EmpresaOrcABCValue
            End Get
            Set(ByVal value As Integer)
                EmpresaOrcABCValue = value
            End Set
        End Property

        Public Property ObraOrcABC() As String
            Get
                Return ObraOrcABCValue
            End Get
            Set(ByVal value As String)
                ObraOrcABCValue = value
            End Set
        End Property

        Public Property DataABC() As Date
            Get
                Return DataABCValue
            End Get
            Set(ByVal value As Date)
                DataABCValue = value
            End Set
        End Property

        Public Property QuemABC() As String
            Get
                Return QuemABCValue
            End Get
            Set(ByVal value As String)
                QuemABCValue = value
            End Set
        End Property

        Public Property DataTerminoABC() As Date
            Get
                Return DataTerminoABCValue
            End Get
            Set(ByVal value As Date)
                DataTerminoABCValue = value
            End Set
        End Property

        Public Property AtInatABC() As Byte
            Get
                Return AtInatABCValue
            End Get
            Set(ByVal value As Byte)
                AtInatABCValue = value
            End Set
        End Property

        Public Property DistribuidaABC() As Byte
            Get
                Return DistribuidaABCValue
            End Get
            Set(ByVal value As Byte)
                DistribuidaABCValue = value
            End Set
        End Property

        '-------------------------------------------------------------------------

        <ComVisible(False)>
        Public ReadOnly Property ListaItensCurvaABCModelo As List(Of ItemCurvaABCModelo)
            Get
                ' Returns the live list, not a copy; a later getListaItensCurvaABC call swaps in a
                ' new list, and a reference taken before that keeps showing the old items.
                Return ListaItensCurvaABCModeloValue
            End Get

        End Property

        Private itensCurvaABCModeloValue() As ItemCurvaABCModelo
        ''' <summary>
        ''' Gives COM callers the items as an array; each read builds new arrays, so changing an
        ''' array slot does not touch the list, though the item objects are the same ones.
        ''' </summary>
        Public ReadOnly Property itensCurvaABCModelo As ItemCurvaABCModelo()
            Get

                ' Both constructors and the load create the list, so it is never Nothing here.
                itensCurvaABCModeloValue = ListaItensCurvaABCModeloValue.ToArray
                Return ListaItensCurvaABCModeloValue.ToArray

            End Get
        End Property
        '-------------------------------------------------------------------------
        <ComVisible(False)>
        Public Function getListaItensCurvaABC() As List(Of ItemCurvaABCModelo)

            ' Rebuilds the item list from the stored rows of curve NumABCValue and returns that
            ' same list object. Each row becomes one ItemCurvaABCModelo. Its description and
            ' category come from the InsumosGeral record of its insumo code, and TipoInsABC comes
            ' from VerificarInsumoCompradoCurvaABC. When the query returns Nothing or no rows, the
            ' result is an empty list.
            Dim ItensCurvaABCRep As ItensCurvaABC
            Dim ManutCurvaABC As New GerCurvaABC
            Dim ItemCurvaABc As ItemCurvaABCModelo
            Dim insumosGeralRep As New InsumosGeral
            Dim InsumoABCStr As String

            Dim DescInsumoABCStr As String = ""
            Dim CategoriaInsABCStr As String = ""

            ItensCurvaABCRep = ManutCurvaABC.ConsultarItensCurvaABC(NumABCValue)

            ' The old list is dropped before reading, so repeated loads never append the same
            ' items twice.
            ListaItensCurvaABCModeloValue = New List(Of ItemCurvaABCModelo)

            ' icont counts the rows already built and feeds the progress event.
            Dim icont As Integer = 0
            If Not IsNothing(ItensCurvaABCRep) AndAlso ItensCurvaABCRep.RowCount > 0 Then
                ' The repository cursor drives the loop: MoveNext at the end of the body is what
                ' moves it toward EOF.
                While Not ItensCurvaABCRep.DefaultView.EOF
                    ' Progress is reported before each row is built, so 3 rows give the calls 0/3,
                    ' 1/3 and 2/3; no event carries RowCount itself.
                    EventosStatusProcessamentoCurvaABCValue.onExecutarAcao("Preparando os itens da curva abc...", icont, ItensCurvaABCRep.RowCount)

                    ItemCurvaABc = New ItemCurvaABCModelo
                    InsumoABCStr = ItensCurvaABCRep.CodigoInsumo_iabc

                    ' When the insumo is not found, RowCount stays 0 and the description and
                    ' category keep the empty strings set at the end of the previous pass.
                    insumosGeralRep.LoadByPrimaryKey(InsumoABCStr)
                    If insumosGeralRep.RowCount > 0 Then

                        ' DBNull columns become empty strings, so the item gets "" instead of
                        ' DBNull.
                        DescInsumoABCStr = If(IsDBNull(insumosGeralRep.Descr_ins), "", insumosGeralRep.Descr_ins)
                        CategoriaInsABCStr = If(IsDBNull(insumosGeralRep.Categ_ins), "", insumosGeralRep.Categ_ins)

                    End If

                    ' Row columns are copied as they stand; the totals and the simple and
                    ' accumulated percentages come from the stored row and are not recomputed
                    ' here.
                    ItemCurvaABc.NumItemABC = ItensCurvaABCRep.Num_iabc
                    ItemCurvaABc.NumABC = ItensCurvaABCRep.NumAbc_iabc
                    ItemCurvaABc.InsumoABC = InsumoABCStr
                    ItemCurvaABc.DescInsumoABC = DescInsumoABCStr
                    ItemCurvaABc.UnidadeInsABC = ItensCurvaABCRep.CodUn_iabc
                    ItemCurvaABc.CategoriaInsABC = CategoriaInsABCStr
                    ItemCurvaABc.QtdeInsABC = ItensCurvaABCRep.Quantidade_iabc
                    ItemCurvaABc.QtdeInsVinculadaABC = ItensCurvaABCRep.QuantidadeVinculada_iabc
                    ItemCurvaABc.QtdeImprodInsABC = ItensCurvaABCRep.QuantidadeImprod_iabc
                    ItemCurvaABc.PrecoInsABC = ItensCurvaABCRep.Preco_iabc
                    ItemCurvaABc.PrecoImprodInsABC = ItensCurvaABCRep.PrecoImprod_iabc
                    ItemCurvaABc.TotalInsABC = ItensCurvaABCRep.Total_iabc
                    ItemCurvaABc.SimplPercInsABC = ItensCurvaABCRep.PercentualSimples_iabc
                    ItemCurvaABc.AculmPercInsABC = ItensCurvaABCRep.PercentualAcumulado_iabc
                    ItemCurvaABc.QtdeValorABC = ItensCurvaABCRep.QuantValor_iabc
                    ItemCurvaABc.TipoControleABC = ItensCurvaABCRep.TipoControle_iabc
                    ' Gives 1 when VerificarInsumoCompradoCurvaABC returns True for EmpresaOrcABC,
                    ' ObraOrcABC and this insumo code, otherwise 0; this is one extra call per
                    ' row.
                    ItemCurvaABc.TipoInsABC = CByte(If(ManutCurvaABC.VerificarInsumoCompradoCurvaABC(EmpresaOrcABC, ObraOrcABC, InsumoABCStr), 1, 0))

                    ListaItensCurvaABCModeloValue.Add(ItemCurvaABc)

                    ' A fresh InsumosGeral instance and cleared strings keep one row's lookup from
                    ' leaking into the next. For example, a row whose code is not found gets ""
                    ' and not the prior row's description.
                    insumosGeralRep = New InsumosGeral
                    InsumoABCStr = ""

                    DescInsumoABCStr = ""
                    CategoriaInsABCStr = ""
                    icont = icont + 1
                    ItensCurvaABCRep.MoveNext()
                End While
            End If

            ' The returned list is the same object that ListaItensCurvaABCModelo exposes.
            Return ListaItensCurvaABCModeloValue
        End Function
        '-------------------------------------------------------------------------
    End Class

    ''' <summary>
    ''' Holds one item's linked quantity and total quantity and derives PercQtdeVinculadaABC and
    ''' QtdeSaldoVinculoAbc from them on every read, so they follow any later change to either
    ''' setter.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class ConsumoItemCurvaABC

        Private NumItemABCValue As Integer
        Private NumABCValue As Integer
        Private InsumoABCValue As String
        Private UnidadeInsABCValue As String
        Private QtdeInsABCValue As Double
        Private QtdeVinculadaABCValue As Double
        Private TipoControleABCValue As Double
        Private QtdeValorABCValue As Double
        ''' <summary>
        ''' PercQtdeVinculadaABCValue and QtdeSaldoVinculado only keep the last result of their
        ''' read-only properties; nothing else writes them.
        ''' </summary>
        Private PercQtdeVinculadaABCValue As Double
        Private QtdeSaldoVinculado As Double
        '-------------------------------------------------------------------------
        Public Sub New()

        End Sub
        '-------------------------------------------------------------------------
        Public Sub New(ByVal numItemABCPar As Integer,
                       ByVal numABCPar As Integer,
                       ByVal insumoABCPar As String,
                       ByVal unidadeInsABCPar As String,
                       ByVal qtdeInsABCPar As Double,
                       ByVal qtdeVinculadaABCPar As Double,
                       ByVal qtdeValorABCpar As Double,
                       ByVal tipoControleABCPar As Integer)

            ' The percentage and the balance are not arguments; they are derived later from
            ' QtdeValorABC and QtdeVinculadaABC.
            NumItemABCValue = numItemABCPar
            NumABCValue = numABCPar
            InsumoABCValue = insumoABCPar
            UnidadeInsABCValue = unidadeInsABCPar
            QtdeInsABCValue = qtdeInsABCPar
            QtdeVinculadaABCValue = qtdeVinculadaABCPar
            QtdeValorABCValue = qtdeValorABCpar
            TipoControleABCValue = tipoControleABCPar
        End Sub
        '-------------------------------------------------------------------------
        Public Property NumItemABC() As Integer
            Get
                Return NumItemABCValue
            End Get
            Set(ByVal value As Integer)
                NumItemABCValue = value
            End Set
        End Property

        Public Property NumABC() As Integer
            Get
                Return NumABCValue
            End Get
            Set(ByVal value As Integer)
                NumABCValue = value
            End Set
        End Property


        Public Property InsumoABC() As String
            Get
                Return InsumoABCValue
            End Get
            Set(ByVal value As String)
                InsumoABCValue = value
            End Set
        End Property


        Public Property UnidadeInsABC() As String
            Get
                Return UnidadeInsABCValue
            End Get
            Set(ByVal value As String)
                UnidadeInsABCValue = value
            End Set
        End Property


        Public Property QtdeInsABC() As Double
            Get
                Return QtdeInsABCValue
            End Get
            Set(ByVal value As Double)
                QtdeInsABCValue = value
            End Set
        End Property


        Public Property QtdeVinculadaABC() As Double
            Get
                Return QtdeVinculadaABCValue
            End Get
            Set(ByVal value As Double)
                QtdeVinculadaABCValue = value
            End Set
        End Property


        Public Property TipoControleABC() As Double
            Get
                Return TipoControleABCValue
            End Get
            Set(ByVal value As Double)
                TipoControleABCValue = value
            End Set
        End Property

        Public Property QtdeValorABC() As Double
            Get
                Return QtdeValorABCValue
            End Get
            Set(ByVal value As Double)
                QtdeValorABCValue = value
            End Set
        End Property

        Public ReadOnly Property PercQtdeVinculadaABC() As Double
            Get
                ' Divides the linked quantity by QtdeValorABC, not by QtdeInsABC; for example, 25
                ' linked of 200 gives 12.5. A zero or negative QtdeValorABC yields 0, which avoids
                ' dividing by zero.
                If QtdeValorABCValue > 0 Then
                    Me.PercQtdeVinculadaABCValue = (QtdeVinculadaABC / QtdeValorABCValue * 100)
                Else
                    PercQtdeVinculadaABCValue = 0
                End If
                Return Me.PercQtdeVinculadaABCValue
            End Get
        End Property

        Public ReadOnly Property QtdeSaldoVinculoAbc() As Double
            Get
                ' verifica se a quantidade vinculada é maior que a quantidade em aberto do item no abc
                ' faz o controle para não estourar a quantidade do insumo da abc
                If QtdeValorABCValue > 0 Then
                    ' For example, 200 - 25 leaves 175. A linked quantity above the value, say
                    ' 250, gives -50, so an overrun shows up as a negative balance.
                    Me.QtdeSaldoVinculado = QtdeValorABCValue - QtdeVinculadaABC
                Else
                    QtdeSaldoVinculado = 0
                End If
                Return QtdeSaldoVinculado
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Carries one ABC curve item as filled by getListaItensCurvaABC, with equality by value over
    ''' its figures rather than by its item or curve number.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class ItemCurvaABCModelo
        Implements IEquatable(Of ItemCurvaABCModelo)


        Private NumItemABCValue As Integer
        Private NumABCValue As Integer
        Private InsumoABCValue As String
        Private DescInsumoABCValue As String
        Private UnidadeInsABCValue As String
        Private CategoriaInsABCValue As String
        Private QtdeInsABCValue As Double
        Private QtdeInsVinculadaABCValue As Double
        Private QtdeImprodInsABCValue As Double
        Private PrecoInsABCValue As Double
        Private PrecoImprodInsABCValue As Double
        Private TotalInsABCValue As Double
        Private SimplPercInsABCValue As Double
        Private AculmPercInsABCValue As Double
        Private TipoControleABCValue As Double
        Private QtdeValorABCValue As Double
        ''' <summary>
        ''' getListaItensCurvaABC fills TipoInsABCValue with 1 or 0.
        ''' </summary>
        Private TipoInsABCValue As Byte


        '-------------------------------------------------------------------------
        Public Sub New()

        End Sub
        '-------------------------------------------------------------------------
        Public Sub New(ByVal numItemABCPar As Integer,
                       ByVal numABCPar As Integer,
                       ByVal insumoABCPar As String,
                       ByVal descInsumoABCPar As String,
                       ByVal unidadeInsABCPar As String,
                       ByVal categoriaInsABCPar As String,
                       ByVal qtdeInsABCPar As Double,
                       ByVal qtdeInsVinculadaABCPar As Double,
                       ByVal qtdeImprodInsABCPar As Double,
                       ByVal precoInsABCPar As Double,
                       ByVal precoImprodInsABCPar As Double,
                       ByVal totalInsABCPar As Double,
                       ByVal simplPercInsABCPar As Double,
                       ByVal aculmPercInsABCPar As Double,
                       ByVal tipoInsABCPar As Byte,
                       ByVal qtdeValorABCpar As Double,
                       ByVal tipoControleABCPar As Integer)

            NumItemABCValue = numItemABCPar
            NumABCValue = numABCPar
            InsumoABCValue = insumoABCPar
            DescInsumoABCValue = descInsumoABCPar
            UnidadeInsABCValue = unidadeInsABCPar
            CategoriaInsABCValue = categoriaInsABCPar
            QtdeInsABCValue = qtdeInsABCPar
            QtdeInsVinculadaABCValue = qtdeInsVinculadaABCPar
            QtdeImprodInsABCValue = qtdeImprodInsABCPar
            PrecoInsABCValue = precoInsABCPar
            PrecoImprodInsABCValue = precoImprodInsABCPar
            TotalInsABCValue = totalInsABCPar
            SimplPercInsABCValue = simplPercInsABCPar
            AculmPercInsABCValue = aculmPercInsABCPar
            TipoInsABCValue = tipoInsABCPar
            QtdeValorABCValue = qtdeValorABCpar
            TipoControleABCValue = tipoControleABCPar

        End Sub
        '-------------------------------------------------------------------------
        Public Property NumItemABC() As Integer
            Get
                Return NumItemABCValue
            End Get
            Set(ByVal value As Integer)
                NumItemABCValue = value
            End Set
        End Property

        Public Property NumABC() As Integer
            Get
                Return NumABCValue
            End Get
            Set(ByVal value As Integer)
                NumABCValue = value
            End Set
        End Property


        Public Property InsumoABC() As String
            Get
                Return InsumoABCValue
            End Get
            Set(ByVal value As String)
                InsumoABCValue = value
            End Set
        End Property

        Public Property DescInsumoABC() As String
            Get
                Return DescInsumoABCValue
            End Get
            Set(ByVal value As String)
                DescInsumoABCValue = value
            End Set
        End Property


        Public Property UnidadeInsABC() As String
            Get
                Return UnidadeInsABCValue
            End Get
            Set(ByVal value As String)
                UnidadeInsABCValue = value
            End Set
        End Property

        Public Property CategoriaInsABC() As String
            Get
                Return CategoriaInsABCValue
            End Get
            Set(ByVal value As String)
                CategoriaInsABCValue = value
            End Set
        End Property


        Public Property QtdeInsABC() As Double
            Get
                Return QtdeInsABCValue
            End Get
            Set(ByVal value As Double)
                QtdeInsABCValue = value
            End Set
        End Property

        Public Property QtdeInsVinculadaABC() As Double
            Get
                Return QtdeInsVinculadaABCValue
            End Get
            Set(ByVal value As Double)
                QtdeInsVinculadaABCValue = value
            End Set
        End Property

        Public Property QtdeImprodInsABC() As Double
            Get
                Return QtdeImprodInsABCValue
            End Get
            Set(ByVal value As Double)
                QtdeImprodInsABCValue = value
            End Set
        End Property


        Public Property PrecoInsABC() As Double
            Get
                Return PrecoInsABCValue
            End Get
            Set(ByVal value As Double)
                PrecoInsABCValue = value
            End Set
        End Property

        Public Property PrecoImprodInsABC() As Double
            Get
                Return PrecoImprodInsABCValue
            End Get
            Set(ByVal value As Double)
                PrecoImprodInsABCValue = value
            End Set
        End Property


        Public Property TotalInsABC() As Double
            Get
                Return TotalInsABCValue
            End Get
            Set(ByVal value As Double)
                TotalInsABCValue = value
            End Set
        End Property

        Public Property SimplPercInsABC() As Double
            Get
                Return SimplPercInsABCValue
            End Get
            Set(ByVal value As Double)
                SimplPercInsABCValue = value
            End Set
        End Property


        Public Property AculmPercInsABC() As Double
            Get
                Return AculmPercInsABCValue
            End Get
            Set(ByVal value As Double)
                AculmPercInsABCValue = value
            End Set
        End Property

        Public Property TipoControleABC() As Double
            Get
                Return TipoControleABCValue
            End Get
            Set(ByVal value As Double)
                TipoControleABCValue = value
            End Set
        End Property


        Public Property QtdeValorABC() As Double
            Get
                Return QtdeValorABCValue
            End Get
            Set(ByVal value As Double)
                QtdeValorABCValue = value
            End Set
        End Property

        Public Property TipoInsABC() As Byte
            Get
                Return TipoInsABCValue
            End Get
            Set(ByVal value As Byte)
                TipoInsABCValue = value
            End Set
        End Property
        ''' <summary>
        ''' Two items match when all 13 compared members agree. NumItemABC, NumABC, DescInsumoABC
        ''' and CategoriaInsABC are ignored, so the same insumo with the same figures in two curves
        ''' counts as equal. This typed overload is what EqualityComparer(Of T).Default, and so
        ''' List(Of T).Contains, uses.
        ''' </summary>
        Public Overloads Function Equals(ByVal outro As ItemCurvaABCModelo) As Boolean Implements IEquatable(Of ItemCurvaABCModelo).Equals
            If outro Is Nothing Then Return False

            ' InsumoABC and UnidadeInsABC are called on directly, so this instance needs both set
            ' to a String; on the other side a Nothing value simply compares as unequal.
            Return (Me.InsumoABC.Equals(outro.InsumoABC) AndAlso Me.UnidadeInsABC.Equals(outro.UnidadeInsABC) AndAlso Me.QtdeInsABC.Equals(outro.QtdeInsABC) AndAlso Me.QtdeInsVinculadaABC.Equals(outro.QtdeInsVinculadaABC) AndAlso Me.QtdeImprodInsABC.Equals(outro.QtdeImprodInsABC) AndAlso Me.PrecoInsABC.Equals(outro.PrecoInsABC) AndAlso Me.PrecoImprodInsABC.Equals(outro.PrecoImprodInsABC) AndAlso Me.TotalInsABC.Equals(outro.TotalInsABC) AndAlso Me.SimplPercInsABC.Equals(outro.SimplPercInsABC) AndAlso Me.AculmPercInsABC.Equals(outro.AculmPercInsABC) AndAlso Me.TipoInsABC.Equals(outro.TipoInsABC) AndAlso Me.QtdeValorABC.Equals(outro.QtdeValorABC) AndAlso Me.TipoControleABC.Equals(outro.TipoControleABC))
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' XORs the hash codes of the same 13 members that Equals compares, so equal items get
            ' equal hashes; here too, InsumoABC and UnidadeInsABC must not be Nothing.
            Dim hash1 As Integer = Me.InsumoABC.GetHashCode() Xor Me.UnidadeInsABC.GetHashCode Xor Me.QtdeInsABC.GetHashCode Xor Me.QtdeInsVinculadaABC.GetHashCode Xor Me.QtdeImprodInsABC.GetHashCode Xor Me.PrecoInsABC.GetHashCode Xor Me.PrecoImprodInsABC.GetHashCode Xor Me.TotalInsABC.GetHashCode Xor Me.SimplPercInsABC.GetHashCode Xor Me.AculmPercInsABC.GetHashCode Xor Me.TipoInsABC.GetHashCode Xor Me.QtdeValorABC.GetHashCode Xor Me.TipoControleABC.GetHashCode

            Return hash1
        End Function

    End Class


End Namespace
