/*
 * Maps a Questionario row identified by NumForm_Quest and Identificador_Quest together, both
 * marked ExplicitKey, with two dates and a registration user. It does not extend IDataBase.
 */
using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Questionario")]
    public interface IQuestionario 
    {
        [ExplicitKey]
        Int16 NumForm_Quest { get; set; }
        DateTime DataCad_Quest { get; set; }
        string UsrCad_Quest { get; set; }
        [ExplicitKey]
        string Identificador_Quest { get; set; }
        DateTime DataAplica_Quest { get; set; }
    }
}
