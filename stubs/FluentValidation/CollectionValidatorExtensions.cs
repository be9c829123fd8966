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
        public static IRuleBuilderOptions<T, IEnumerable<TElement>> SetCollectionValidator<T, TElement>(this IRuleBuilder<T, IEnumerable<TElement>> ruleBuilder, IValidator<TElement> validator)
        {
            return ruleBuilder.SetValidator(new CollectionElementsValidator<T, TElement>(root => validator));
        }

        public static IRuleBuilderOptions<T, IEnumerable<TElement>> SetCollectionValidator<T, TElement>(this IRuleBuilder<T, IEnumerable<TElement>> ruleBuilder, Func<T, IValidator<TElement>> validatorProvider)
        {
            return ruleBuilder.SetValidator(new CollectionElementsValidator<T, TElement>(validatorProvider));
        }

        // Called with the element type named, SetCollectionValidator(Of TElement)(validator).
        public static IRuleBuilderOptions<T, IEnumerable<object>> SetCollectionValidator<T, TElement>(this IRuleBuilder<T, IEnumerable<object>> ruleBuilder, IValidator<TElement> validator)
        {
            return ruleBuilder.SetValidator(new CollectionElementsValidator<T, TElement>(root => validator));
        }
    }

    internal class CollectionElementsValidator<T, TElement> : PropertyValidator, IChildValidatorAdaptor
    {
        private readonly Func<T, IValidator<TElement>> _provider;

        public CollectionElementsValidator(Func<T, IValidator<TElement>> provider)
        {
            _provider = provider;
        }

        /// <summary>Tells the rule a child rule, as FluentValidation's own SetValidator does, of a validator of the element type.</summary>
        public Type ValidatorType => typeof(IValidator<TElement>);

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
                    foreach (var failure in validator.Validate(item).Errors)
                        failures.Add(new ValidationFailure(context.PropertyName + "[" + index + "]." + failure.PropertyName, failure.ErrorMessage, failure.AttemptedValue));
                }
                index++;
            }
            return failures;
        }
    }
}
