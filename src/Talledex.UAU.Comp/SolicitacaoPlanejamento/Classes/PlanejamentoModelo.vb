' Holds one planning record: identifying values (company, site, product, contract, item,
' composition, input and a date), current quantities and prices, previous values and rounded
' values. Equals compares all seventeen stored properties, and GetHashCode mixes the hashes of the
' same seventeen, so instances whose fields are all equal get equal hashes in a HashSet or
' Dictionary. CodItemRaizPL is worked out from ItemPl on each read and takes no part in equality.
Imports System.Runtime.InteropServices

Namespace SolicitacaoPlanejamento.Classes
    ''' <summary>
    ''' AutoDual exposes these properties to COM clients through a dual class interface.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class PlanejamentoModelo
        Implements System.IEquatable(Of PlanejamentoModelo)

        Public Property EmpresaPl As Integer
        Public Property ObraPl As String
        Public Property InsumoPl As String
        Public Property MesPl As Date
        Public Property CompPl As String
        Public Property ItemPl As String
        Public Property ContratoPl As Integer
        Public Property ProdutoPl As Integer
        Public Property QtdeInsumoPL As Double
        Public Property PrecoInsumoPL As Double
        Public Property QuantidadeServPL As Double
        Public Property ControleItemServPL As Byte
        ''' <summary>
        ''' The previous-value fields start at 0, so an instance that never set them compares equal
        ''' to one that set them to 0 explicitly.
        ''' </summary>
        Public Property QtdeServAnterior As Double = 0
        Public Property CoefAnterior As Double = 0
        Public Property PrecoAnterior As Double = 0
        Public Property PrecoInsumoPLArredondado As Double 'Preço arredondado solicitado pelo usuário ou alterado por alguma rotina.
        Public Property TotalSolicitadoPLArredond As Double

        ''' <summary>
        ''' ItemPl up to its first dot, the root item: "12.3" gives "12".
        ''' </summary>
        Public ReadOnly Property CodItemRaizPL As String
            Get
                ' InStr is 1-based and returns 0 when there is no dot, including when ItemPl is
                ' Nothing, so Nothing comes back unchanged; "12.3.4" gives InStr 3 and Mid takes 2
                ' characters, "12", while ".5" gives InStr 1, length 0 and an empty string.
                If InStr(ItemPl, ".") > 0 Then
                    Return Mid(ItemPl, 1, InStr(ItemPl, ".") - 1)
                End If
                Return ItemPl
            End Get
        End Property

        ''' <summary>
        ''' Double fields use Double.Equals, so values must match bit for bit (0.1 + 0.2 is not
        ''' equal to 0.3); strings use the static ordinal String.Equals, where two Nothing values
        ''' count as equal.
        ''' </summary>
        Public Overloads Function Equals(obj As PlanejamentoModelo) As Boolean Implements IEquatable(Of PlanejamentoModelo).Equals
            If obj Is Nothing Then Return False
            Return EmpresaPl.Equals(obj.EmpresaPl) _
                AndAlso String.Equals(ObraPl, obj.ObraPl) _
                AndAlso ProdutoPl.Equals(obj.ProdutoPl) _
                AndAlso ContratoPl.Equals(obj.ContratoPl) _
                AndAlso String.Equals(ItemPl, obj.ItemPl) _
                AndAlso String.Equals(CompPl, obj.CompPl) _
                AndAlso String.Equals(InsumoPl, obj.InsumoPl) _
                AndAlso MesPl.Equals(obj.MesPl) _
                AndAlso QtdeInsumoPL.Equals(obj.QtdeInsumoPL) _
                AndAlso PrecoInsumoPL.Equals(obj.PrecoInsumoPL) _
                AndAlso QuantidadeServPL.Equals(obj.QuantidadeServPL) _
                AndAlso ControleItemServPL.Equals(obj.ControleItemServPL) _
                AndAlso QtdeServAnterior.Equals(obj.QtdeServAnterior) _
                AndAlso CoefAnterior.Equals(obj.CoefAnterior) _
                AndAlso PrecoAnterior.Equals(obj.PrecoAnterior) _
                AndAlso PrecoInsumoPLArredondado.Equals(obj.PrecoInsumoPLArredondado) _
                AndAlso TotalSolicitadoPLArredond.Equals(obj.TotalSolicitadoPLArredond)
        End Function

        ''' <summary>
        ''' Each hash is boxed into Object, so the Xor chain below is resolved at run time on the
        ''' boxed Integers and then converted back with CInt.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Dim int1 As Object = EmpresaPl.GetHashCode
            ' Nothing strings hash as the empty string so the call cannot throw; a Nothing ObraPl
            ' and an empty one then hash alike, but Equals still tells them apart.
            Dim int2 As Object = If(ObraPl, String.Empty).GetHashCode
            Dim int3 As Object = ProdutoPl.GetHashCode
            Dim int4 As Object = ContratoPl.GetHashCode
            Dim int5 As Object = If(ItemPl, String.Empty).GetHashCode
            Dim int6 As Object = If(CompPl, String.Empty).GetHashCode
            Dim int7 As Object = If(InsumoPl, String.Empty).GetHashCode
            Dim int8 As Object = MesPl.GetHashCode
            Dim int9 As Object = QtdeInsumoPL.GetHashCode
            Dim int10 As Object = PrecoInsumoPL.GetHashCode
            Dim int11 As Object = QuantidadeServPL.GetHashCode
            Dim int12 As Object = ControleItemServPL.GetHashCode
            Dim int13 As Object = QtdeServAnterior.GetHashCode
            Dim int14 As Object = CoefAnterior.GetHashCode
            Dim int15 As Object = PrecoAnterior.GetHashCode
            Dim int16 As Object = PrecoInsumoPLArredondado.GetHashCode
            Dim int17 As Object = TotalSolicitadoPLArredond.GetHashCode

            ' Xor keeps equal instances on equal hashes; it ignores order, so swapping the values
            ' of two fields of the same type gives the same hash and Equals must separate them.
            Return CInt(int1 Xor int2 Xor int3 Xor int4 Xor int5 Xor int6 Xor int7 Xor int8 Xor int9 Xor int10 Xor int11 Xor int12 Xor int13 Xor int14 Xor int15 Xor int16 Xor int17)
        End Function

    End Class
End Namespace
