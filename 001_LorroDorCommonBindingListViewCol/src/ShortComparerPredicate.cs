/*
 * Compares a short reached through a property chain with a short constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class ShortComparerPredicate : AbstractComparerPredicate
    {
        private short value;

        public ShortComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly short, so a short? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(short))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // The TryParse result is not checked. Text such as "40000", which is above 32767,
            // leaves the constant at 0 with no error.
            short.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            short testValue = (short)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // With constant 100 and property 100 the result is zero, so "=", "<=" and ">=" match.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
