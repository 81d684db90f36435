/*
 * Compares an sbyte reached through a property chain with an sbyte constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class SByteComparerPredicate : AbstractComparerPredicate
    {
        private sbyte value;

        public SByteComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString) : base(propertyChain, expressionOperator)
        {
            // The type must be exactly sbyte, so an sbyte? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(sbyte))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("valueString");

            // The range is -128 to 127. The TryParse result is not checked, so text such as "200"
            // leaves the constant at 0 with no error.
            sbyte.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            sbyte testValue = (sbyte)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // With constant -5 and property 3 the result is negative, so ">" matches.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
