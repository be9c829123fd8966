namespace Talledex.UAU.Common
{
    /// <summary>
    /// The code/description pairs of a coded property, under the name the LGPD DTOs give it
    /// (UAU.Common.Values). It is the ValuesAttribute of the Talledex library, so the readers of
    /// that attribute find these too.
    /// </summary>
    public class ValuesAttribute : global::Talledex.ValuesAttribute
    {
        public ValuesAttribute()
        {
        }

        public ValuesAttribute(int _codigo, string _descricao) : base(_codigo, _descricao)
        {
        }

        public ValuesAttribute(bool _codigo, string _descricao) : base(_codigo, _descricao)
        {
        }
    }
}
