/*
 * Compares a ushort reached through a property chain with a ushort constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class UShortComparerPredicate : AbstractComparerPredicate
    {
        private UInt16 value;

        public UShortComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly UInt16, so a ushort? or short property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(UInt16))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // The range is 0 to 65535. The TryParse result is not checked, so text such as "65536"
            // leaves the constant at 0 with no error.
            UInt16.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            UInt16 testValue = (UInt16)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // With constant 300 and property 12 the result is positive, so "<" matches.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
