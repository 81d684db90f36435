/*
 * Predicate for any property type. The constant is built from text by the last property's
 * TypeConverter and compared through IComparable.
 */
using System;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class GeneralPropertyComparerPredicate : AbstractComparerPredicate
    {
        private object value;

        public GeneralPropertyComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string value)
            : base(propertyChain, expressionOperator)
        {
            // A null string leaves the constant null.
            if (value != null)
                this.value = propertyChain[propertyChain.Count - 1].Converter.ConvertFromString(value);
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            object testValue = PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            // A null constant tests only whether the property value is null, whatever the
            // operator.
            if (value == null) return testValue == null;
            // The constant's own CompareTo is called, so it must accept the property's runtime
            // value as its argument.
            return EvaluateMatch((value as IComparable).CompareTo(testValue));
        }

        #endregion
    }
}
