/*
 * Compares a ulong reached through a property chain with a ulong constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class ULongComparerPredicate : AbstractComparerPredicate
    {
        private ulong value;

        public ULongComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly ulong, so a ulong? or long property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(ulong))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // The TryParse result is not checked. Negative or non-numeric text leaves the constant
            // at 0 with no error.
            ulong.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            ulong testValue = (ulong)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // With constant 2 and property 8 the result is negative, so ">" matches.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
