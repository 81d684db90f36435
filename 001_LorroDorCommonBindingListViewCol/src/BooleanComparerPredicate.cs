/*
 * Compares a bool reached through a property chain with a constant parsed once in the constructor,
 * using the shared operator logic.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class BooleanComparerPredicate : AbstractComparerPredicate
    {
        private bool value;

        public BooleanComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString) : base(propertyChain, expressionOperator)
        {
            // The last property must be exactly bool, so a bool? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(bool))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // bool.Parse throws FormatException on text that is not true or false.
            value = bool.Parse(valueString);
        }


        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            bool testValue = (bool)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // false sorts before true. With constant true and property false the result is
            // positive, so "<" and "!=" match.
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
