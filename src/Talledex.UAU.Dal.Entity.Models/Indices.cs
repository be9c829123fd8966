/*
 * Implements IIndices and answers IDataBase.GetType with the instance's runtime type.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;

namespace Talledex.UAU.Dal.Entity.Models
{
    public partial class Indices : IIndices
    {
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
