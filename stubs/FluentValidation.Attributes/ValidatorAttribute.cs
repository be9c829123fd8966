// Stands in for FluentValidation.Attributes: [Validator(GetType(X))] names the validator of a model class.
using System;

namespace FluentValidation.Attributes
{
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface, AllowMultiple = false)]
    public class ValidatorAttribute : Attribute
    {
        public ValidatorAttribute(Type validatorType)
        {
            ValidatorType = validatorType;
        }

        /// <summary>A FluentValidation validator class with a constructor that takes nothing.</summary>
        public Type ValidatorType { get; }
    }
}
