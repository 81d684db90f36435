/*
 * Compares a DateTime reached through a property chain with a constant parsed once from text,
 * using the shared operator logic.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class DateTimeComparerPredicate : AbstractComparerPredicate
    {
        private DateTime value;

        public DateTimeComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString)
            : base(propertyChain, expressionOperator)
        {
            // The type must be exactly DateTime, so a DateTime? property throws here.
            if (propertyChain[propertyChain.Count - 1].PropertyType != typeof(DateTime))
                throw new ArgumentException("property");
            if (string.IsNullOrEmpty(valueString)) throw new ArgumentNullException("value");

            // Parsing follows the current culture. A failed parse is not reported and leaves
            // DateTime.MinValue.
            DateTime.TryParse(valueString, out value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            DateTime testValue = (DateTime)PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // DateTime.CompareTo compares ticks only and ignores Kind, so local and UTC values
            // with equal ticks count as equal for "=".
            return EvaluateMatch(value.CompareTo(testValue));
        }

        #endregion
    }
}
