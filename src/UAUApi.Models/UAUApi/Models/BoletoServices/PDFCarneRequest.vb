' Request for a carnê PDF that selects boletos in one of two ways: by an explicit list of bank and
' seuNumero keys, or by a sale/remessa filter. Two flags choose the page layout. The attached
' FluentValidation validator requires exactly one of the two filters, caps the key list, and
' rejects requests that turn on both layout flags.
Imports FluentValidation.Attributes
Imports System
Imports UAUApi.Models.Domain
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.BoletoServices

    ''' <summary>
    ''' Links the class to PDFCarneRequestValidation so FluentValidation's attribute-based
    ''' integration runs those rules for this type.
    ''' </summary>
    <Validator(GetType(PDFCarneRequestValidation))>
    Public Class PDFCarneRequest
        Public Property filtroChavesBoleto As List(Of FiltroChaveBoleto)
        Public Property filtroVendaRemessa As FiltroVendaRemessa
        <Required>
        Public Property CarneTresBoletosPaginaNaVertical As Boolean
        <Required>
        Public Property CarneDoisBoletosPaginaNaHorizontal As Boolean
    End Class

    ''' <summary>
    ''' One boleto key, identified by bank code plus seuNumero.
    ''' </summary>
    Public Class FiltroChaveBoleto
        <Required>
        Public Property banco As Integer

        <Required>
        Public Property seuNumero As Long
    End Class

    Public Class FiltroVendaRemessa
        <Required>
        Public Property empresa As Integer
        ''' <summary>
        ''' Unlike the other filter fields, this one carries no Required attribute.
        ''' </summary>
        Public Property numeroRemessa As Integer
        <Required>
        Public Property obra As String
        <Required>
        Public Property venda As Integer
    End Class

    Public Class PDFCarneRequestValidation
        Inherits AbstractValidator(Of Global.UAUApi.Models.BoletoServices.PDFCarneRequest)
        Public Sub New()

            ' Rules 65–68 together make the two filters mutually exclusive: if both are Nothing,
            ' 65 and 66 fail; if both are set, 67 and 68 fail; exactly one set passes all four.
            RuleFor(Function(x) x.filtroChavesBoleto).NotNull.When(Function(x) x.filtroVendaRemessa Is Nothing).WithMessage("filtroChavesBoleto deve ser informado quando filtroVendaRemessa não for informado.")
            RuleFor(Function(x) x.filtroVendaRemessa).NotNull.When(Function(x) x.filtroChavesBoleto Is Nothing).WithMessage("filtroVendaRemessa deve ser informado quando filtroChavesBoleto não for informado.")
            RuleFor(Function(x) x.filtroChavesBoleto).Null.When(Function(x) x.filtroVendaRemessa IsNot Nothing).WithMessage("filtroChavesBoleto não deve ser informado quando filtroVendaRemessa for informado.")
            RuleFor(Function(x) x.filtroVendaRemessa).Null.When(Function(x) x.filtroChavesBoleto IsNot Nothing).WithMessage("filtroVendaRemessa não deve ser informado quando filtroChavesBoleto for informado.")
            ' A Nothing list passes here, leaving the null case to the rules above; a list with 61
            ' keys fails.
            RuleFor(Function(x) x.filtroChavesBoleto).Must(Function(lista) lista Is Nothing OrElse lista.Count <= 60).WithMessage("A quantidade máxima de boletos a serem informados em filtroChavesBoleto é 60.")

            ' This rule and the next apply only when the other flag is true, so true/false,
            ' false/true and false/false pass, and only true/true is rejected.
            RuleFor(Function(x) x.CarneDoisBoletosPaginaNaHorizontal).Must(Function(carneHorizontal) carneHorizontal = False OrElse carneHorizontal = False).When(Function(x) x.CarneTresBoletosPaginaNaVertical = True).WithMessage("CarneDoisBoletosPaginaNaHorizontal não pode ser true quando CarneTresBoletosPaginaNaVertical for true.")
            RuleFor(Function(x) x.CarneTresBoletosPaginaNaVertical).Must(Function(carneVertical) carneVertical = False OrElse carneVertical = False).When(Function(x) x.CarneDoisBoletosPaginaNaHorizontal = True).WithMessage("CarneTresBoletosPaginaNaVertical não pode ser true quando CarneDoisBoletosPaginaNaHorizontal for true.")

        End Sub

    End Class


End Namespace
