/*
 * Holds one row of a table named after the class, keyed by Num_pfhp, and is serialized through
 * DataContract under member names identical to the property names. The typed Equals and
 * GetHashCode walk the same sixteen properties in the same order, so two instances judged equal by
 * Equals also hash alike, which hash-based collections that use IEquatable rely on.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

/// <summary>
/// The Table attribute takes the class name through nameof, so renaming the class also changes the
/// table it maps to.
/// </summary>
[Table(nameof(PendenciaFinanceiraHCMPagamento))]
[DataContract]
public class PendenciaFinanceiraHCMPagamento : IPendenciaFinanceiraHCMPagamento, IEquatable<PendenciaFinanceiraHCMPagamento>
{
    /// <summary>
    /// Num_pfhp is the only property marked Key and, unlike most of the other numeric columns, is
    /// not nullable.
    /// </summary>
    [Key]
    [DataMember(Name = nameof(Num_pfhp))]
    public int Num_pfhp { get; set; }
    [DataMember(Name = nameof(NumPfh_pfhp))]
    public int? NumPfh_pfhp { get; set; }
    [DataMember(Name = nameof(NumPfhr_pfhp))]
    public int? NumPfhr_pfhp { get; set; }
    [DataMember(Name = nameof(EmpresaProc_pfhp))]
    public Int16? EmpresaProc_pfhp { get; set; }
    [DataMember(Name = nameof(ObraProc_pfhp))]
    public string ObraProc_pfhp { get; set; }
    [DataMember(Name = nameof(NumProc_pfhp))]
    public int? NumProc_pfhp { get; set; }
    [DataMember(Name = nameof(CodForn_pfhp))]
    public int CodForn_pfhp { get; set; }
    [DataMember(Name = nameof(EmpresaBanco_pfhp))]
    public Int16? EmpresaBanco_pfhp { get; set; }
    [DataMember(Name = nameof(NumeroBanco_pfhp))]
    public short? NumeroBanco_pfhp { get; set; }
    [DataMember(Name = nameof(ContaBanco_pfhp))]
    public string ContaBanco_pfhp { get; set; }
    [DataMember(Name = nameof(ConvenioConta_pfhp))]
    public string ConvenioConta_pfhp { get; set; }
    [DataMember(Name = nameof(TipoChq_pfhp))]
    public string TipoChq_pfhp { get; set; }
    [DataMember(Name = nameof(FormaPgto_pfhp))]
    public string FormaPgto_pfhp { get; set; }
    [DataMember(Name = nameof(TipoPgto_pfhp))]
    public byte? TipoPgto_pfhp { get; set; }
    [DataMember(Name = nameof(Grupo_pfhp))]
    public int? Grupo_pfhp { get; set; }
    [DataMember(Name = nameof(NossoNumero_pfhp))]
    public string NossoNumero_pfhp { get; set; }
    [DataMember(Name = nameof(valorItemProcesso))]
    public double valorItemProcesso { get; set; }
    [DataMember(Name = nameof(FormaDescr))]
    public string FormaDescr { get; set; }
    [DataMember(Name = nameof(TipoDescr))]
    public string TipoDescr { get; set; }

    /// <summary>
    /// Equality compares each of the fields hashed in GetHashCode. valorItemProcesso, FormaDescr
    /// and TipoDescr are neither hashed nor compared, so records differing only in those fields are
    /// equal.
    /// </summary>
    public bool Equals(PendenciaFinanceiraHCMPagamento other)
    {
        // A null argument returns false before any property is read, so the comparison never
        // dereferences other.
        if (other == null)
            return false;

        // Nullable properties compare with lifted ==, so null equals null but null differs from 0;
        // strings compare by ordinal value, so "A" and "a" differ and two null strings are equal.
        return this.Num_pfhp == other.Num_pfhp
            && this.NumPfh_pfhp == other.NumPfh_pfhp
            && this.NumPfhr_pfhp == other.NumPfhr_pfhp
            && this.EmpresaProc_pfhp == other.EmpresaProc_pfhp
            && this.ObraProc_pfhp == other.ObraProc_pfhp
            && this.NumProc_pfhp == other.NumProc_pfhp
            && this.CodForn_pfhp == other.CodForn_pfhp
            && this.EmpresaBanco_pfhp == other.EmpresaBanco_pfhp
            && this.NumeroBanco_pfhp == other.NumeroBanco_pfhp
            && this.ContaBanco_pfhp == other.ContaBanco_pfhp
            && this.ConvenioConta_pfhp == other.ConvenioConta_pfhp
            && this.TipoChq_pfhp == other.TipoChq_pfhp
            && this.FormaPgto_pfhp == other.FormaPgto_pfhp
            && this.TipoPgto_pfhp == other.TipoPgto_pfhp
            && this.Grupo_pfhp == other.Grupo_pfhp
            && this.NossoNumero_pfhp == other.NossoNumero_pfhp;
    }

    public override int GetHashCode()
    {
        // A property hashed here but not compared in Equals would let equal records get different
        // hash codes, so keep this chain and the Equals list in step.
        return Talledex.UAU.Helpers.Estruturas.HashCode.Start
            .Hash(this.Num_pfhp)
            .Hash(this.NumPfh_pfhp)
            .Hash(this.NumPfhr_pfhp)
            .Hash(this.EmpresaProc_pfhp)
            .Hash(this.ObraProc_pfhp)
            .Hash(this.NumProc_pfhp)
            .Hash(this.CodForn_pfhp)
            .Hash(this.EmpresaBanco_pfhp)
            .Hash(this.NumeroBanco_pfhp)
            .Hash(this.ContaBanco_pfhp)
            .Hash(this.ConvenioConta_pfhp)
            .Hash(this.TipoChq_pfhp)
            .Hash(this.FormaPgto_pfhp)
            .Hash(this.TipoPgto_pfhp)
            .Hash(this.Grupo_pfhp)
            .Hash(this.NossoNumero_pfhp);
    }
}
