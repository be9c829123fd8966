// Stands in for FluentValidation.WebApi: runs the validator named by [Validator] on each bound model, and on the elements
// of its lists (at any depth) that the validator holding the list reaches by no child rule, and fills ModelState.
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Web.Http;
using System.Web.Http.Metadata;
using System.Web.Http.Validation;
using FluentValidation.Attributes;
using FluentValidation.Validators;

namespace FluentValidation.WebApi
{
    public class FluentValidationModelValidatorProvider : ModelValidatorProvider
    {
        private static readonly ConcurrentDictionary<Type, IValidator> Validators = new ConcurrentDictionary<Type, IValidator>();

        /// <summary>Adds the provider to the configuration's model validation.</summary>
        public static void Configure(HttpConfiguration configuration)
        {
            configuration.Services.Add(typeof(ModelValidatorProvider), new FluentValidationModelValidatorProvider());
        }

        public override IEnumerable<ModelValidator> GetValidators(ModelMetadata metadata, IEnumerable<ModelValidatorProvider> validatorProviders)
        {
            var type = metadata.ModelType;
            var elementType = type == typeof(string) ? null : type.GetInterfaces().Concat(new[] { type })
                .Where(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>)).Select(i => i.GetGenericArguments()[0]).FirstOrDefault();
            var elementValidator = ValidatorFor(elementType);
            // Properties are left to the validator of the model that holds them, but for a list whose elements have a
            // validator that the holder's validator does not run on them by a child rule.
            if (metadata.ContainerType != null && (elementValidator == null || ValidatorFor(metadata.ContainerType)?.CreateDescriptor()
                .GetValidatorsForMember(metadata.PropertyName).OfType<IChildValidatorAdaptor>().Any(c => c.ValidatorType.IsInstanceOfType(elementValidator)) == true)) yield break;
            if (ValidatorFor(type) != null || elementValidator != null) yield return new FluentValidationModelValidator(validatorProviders);
        }

        private static IValidator ValidatorFor(Type modelType)
        {
            if (modelType == null) return null;
            return Validators.GetOrAdd(modelType, type =>
            {
                var attribute = (ValidatorAttribute)Attribute.GetCustomAttribute(type, typeof(ValidatorAttribute), true);
                return attribute?.ValidatorType == null ? null : (IValidator)Activator.CreateInstance(attribute.ValidatorType);
            });
        }

        private static IEnumerable<ModelValidationResult> Run(object model, string prefix)
        {
            var validator = ValidatorFor(model.GetType());
            if (validator == null) return Enumerable.Empty<ModelValidationResult>();
            return validator.Validate(new ValidationContext<object>(model)).Errors
                .Select(e => new ModelValidationResult { MemberName = prefix + e.PropertyName, Message = e.ErrorMessage });
        }

        /// <summary>
        /// Runs on the bound model itself (the request body), or on each element when that is a
        /// list or a list that GetValidators leaves to its elements' validator; the other models a
        /// model holds are reached by its own validator's child rules.
        /// </summary>
        private sealed class FluentValidationModelValidator : ModelValidator
        {
            internal FluentValidationModelValidator(IEnumerable<ModelValidatorProvider> validatorProviders) : base(validatorProviders)
            {
            }

            public override IEnumerable<ModelValidationResult> Validate(ModelMetadata metadata, object container)
            {
                var model = metadata.Model;
                if (model == null || container != null && ValidatorFor(model.GetType()) != null) return Enumerable.Empty<ModelValidationResult>();
                if (ValidatorFor(model.GetType()) != null) return Run(model, "").ToList();

                var results = new List<ModelValidationResult>();
                var index = 0;
                foreach (var element in (IEnumerable)model)
                {
                    if (element != null) results.AddRange(Run(element, "[" + index + "]."));
                    index++;
                }
                return results;
            }
        }
    }
}
