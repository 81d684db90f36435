/*
 * Compares a float reached through a property chain with a float constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class FloatComparerPredicate : AbstractComparerPredicate
    {
        private float value;

        public FloatComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly float, so a float? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(float))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // Parsing depends on the culture. Unparsable text is not reported and leaves the
            // constant at 0.
            float.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            float testValue = (float)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // float.CompareTo treats NaN as equal to NaN and below every number. A NaN property
            // with constant 0 gives a positive result, so "<" matches.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
