/*
 * Compares a decimal reached through a property chain with a decimal constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class DecimalComparerPredicate : AbstractComparerPredicate
    {
        private decimal value;

        public DecimalComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly decimal, so a decimal? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(decimal))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // Parsing depends on the culture. Unparsable text leaves 0m, so "=" then matches items
            // whose value is zero.
            decimal.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            decimal testValue = (decimal)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // Decimal comparison ignores trailing zeros: 1.0 and 1.00 compare equal, so "="
            // matches both.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
