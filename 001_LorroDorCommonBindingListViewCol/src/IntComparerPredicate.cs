/*
 * Compares an int reached through a property chain with an int constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class IntComparerPredicate : AbstractComparerPredicate
    {
        private int value;

        public IntComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly int, so an int? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(int))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // The TryParse result is not checked. Text such as "1.5" or "abc" leaves the constant
            // at 0 with no error.
            int.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            int testValue = (int)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // With constant 10 and property 7 the result of 10.CompareTo(7) is positive, so "<"
            // and "<=" match.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
