/*
 * Compares a char reached through a property chain with a single-character constant, using the
 * shared operator logic.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class CharComparerPredicate : AbstractComparerPredicate
    {
        private char value;

        public CharComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly char, so a char? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(char))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // char.Parse takes exactly one character and throws FormatException on longer text
            // such as "ab".
            value = char.Parse(valueString);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            char testValue = (char)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // Comparison is by UTF-16 code value. With constant 'a' (97) and property 'B' (66) the
            // result is positive, so "<" matches.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
