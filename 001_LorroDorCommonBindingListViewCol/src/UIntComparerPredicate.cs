/*
 * Compares a uint reached through a property chain with a uint constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class UIntComparerPredicate : AbstractComparerPredicate
    {
        private UInt32 value;

        public UIntComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly UInt32, so a uint? or int property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(UInt32))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // The TryParse result is not checked. Negative text such as "-1" fails and leaves the
            // constant at 0 with no error.
            UInt32.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            UInt32 testValue = (UInt32)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // With constant 0 every property value compares as less than or equal, so ">=" matches
            // every item.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
