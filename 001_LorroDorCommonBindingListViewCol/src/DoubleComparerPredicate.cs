/*
 * Compares a double reached through a property chain with a double constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class DoubleComparerPredicate : AbstractComparerPredicate
    {
        private double value;

        public DoubleComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly double, so a double? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(double))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // Parsing depends on the culture. Unparsable text is not reported and leaves the
            // constant at 0.
            double.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            double testValue = (double)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // double.CompareTo treats NaN as equal to NaN and below every number. A NaN property
            // with constant 0 gives a positive result, so "<" matches.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
