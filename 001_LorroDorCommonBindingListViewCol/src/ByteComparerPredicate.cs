/*
 * Compares a byte reached through a property chain with a byte constant parsed once in the
 * constructor.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class ByteComparerPredicate : AbstractComparerPredicate
    {
        private byte value;

        public ByteComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly byte, so a byte? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(byte))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // The TryParse result is not checked, so text that is not a byte, such as "300" or
            // "x", leaves the constant at 0 with no error.
            byte.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            // The unboxing cast needs a boxed byte. Items must have the chain's exact declaring
            // type, so subclass instances are rejected above.
            byte testValue = (byte)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
