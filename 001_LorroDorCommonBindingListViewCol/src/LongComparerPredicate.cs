/*
 * Compares a long reached through a property chain with a long constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class LongComparerPredicate : AbstractComparerPredicate
    {
        private long value;

        public LongComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly long, so a long? or int property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(long))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // The TryParse result is not checked. Out-of-range or non-numeric text leaves the
            // constant at 0 with no error.
            long.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            long testValue = (long)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // With constant 5 and property 9 the result is negative, so ">" and ">=" match.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
