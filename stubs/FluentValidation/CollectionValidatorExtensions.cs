// Stands in for SetCollectionValidator of FluentValidation 7/8, gone from the served FluentValidation 9.5.4:
// every element of the collection property is checked by the validator given, and its failures are
// reported under "Property[index].Member".
using System;
using System.Collections.Generic;
using FluentValidation.Results;
using FluentValidation.Validators;

namespace FluentValidation
{
    public static class CollectionValidatorExtensions
    {
        public static IRuleBuilderOptions<T, TCollection> SetCollectionValidator<T, TCollection, TElement>(this IRuleBuilder<T, TCollection> ruleBuilder, IValidator<TElement> validator)
            where TCollection : IEnumerable<TElement>
        {
            return ruleBuilder.SetValidator(new CollectionElementsValidator<T, TElement>(root => validator));
        }

        public static IRuleBuilderOptions<T, TCollection> SetCollectionValidator<T, TCollection, TElement>(this IRuleBuilder<T, TCollection> ruleBuilder, Func<T, IValidator<TElement>> validatorProvider)
            where TCollection : IEnumerable<TElement>
        {
            return ruleBuilder.SetValidator(new CollectionElementsValidator<T, TElement>(validatorProvider));
        }
    }

    internal class CollectionElementsValidator<T, TElement> : PropertyValidator
    {
        private readonly Func<T, IValidator<TElement>> _provider;

        public CollectionElementsValidator(Func<T, IValidator<TElement>> provider)
        {
            _provider = provider;
        }

        protected override bool IsValid(PropertyValidatorContext context)
        {
            return true;
        }

        public override IEnumerable<ValidationFailure> Validate(PropertyValidatorContext context)
        {
            var failures = new List<ValidationFailure>();
            var items = context.PropertyValue as IEnumerable<TElement>;
            if (items == null) return failures;
            var validator = _provider((T)context.InstanceToValidate);
            var index = 0;
            foreach (var item in items)
            {
                if (item != null)
                {
                    foreach (var f in validator.Validate(item).Errors)
                        failures.Add(new ValidationFailure(context.PropertyName + "[" + index + "]." + f.PropertyName, f.ErrorMessage, f.AttemptedValue));
                }
                index++;
            }
            return failures;
        }
    }
}
