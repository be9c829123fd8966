using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM.Classes
{
    /// <summary>
    /// Type-safe enumeration of the input kinds (Tipo_ins of InsumosGeral): 1 labour, 2 equipment,
    /// 3 materials, 4 services, 5 transport. Two values are equal when their codes are.
    /// </summary>
    public sealed class TypeSafeTipoInsumo
    {
        public byte Codigo { get; }
        public string Descricao { get; }

        private TypeSafeTipoInsumo(byte codigo, string descricao)
        {
            Codigo = codigo;
            Descricao = descricao;
        }

        public static readonly TypeSafeTipoInsumo MaoDeObra = new TypeSafeTipoInsumo(1, "Mão de obra");
        public static readonly TypeSafeTipoInsumo Equipamentos = new TypeSafeTipoInsumo(2, "Equipamentos");
        public static readonly TypeSafeTipoInsumo Materiais = new TypeSafeTipoInsumo(3, "Materiais");
        public static readonly TypeSafeTipoInsumo Servicos = new TypeSafeTipoInsumo(4, "Serviços");
        public static readonly TypeSafeTipoInsumo Transporte = new TypeSafeTipoInsumo(5, "Transporte");

        private static readonly TypeSafeTipoInsumo[] Todos = { MaoDeObra, Equipamentos, Materiais, Servicos, Transporte };

        /// <summary>The kind of the given code; a code with no kind gives a value with no description.</summary>
        public static TypeSafeTipoInsumo PorCodigo(byte codigo)
        {
            return Todos.FirstOrDefault(x => x.Codigo == codigo) ?? new TypeSafeTipoInsumo(codigo, string.Empty);
        }

        public override bool Equals(object obj)
        {
            return obj is TypeSafeTipoInsumo outro && outro.Codigo == Codigo;
        }

        public override int GetHashCode()
        {
            return Codigo;
        }

        public override string ToString()
        {
            return Descricao;
        }
    }
}
