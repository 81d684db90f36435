/*
 * Compares two property chains read from the same item, such as one field against another, using
 * the shared operator logic with the left chain as the tested side.
 */
using System;
using System.Collections.Generic;
using LorroDor.Common.BindingListViewCollection;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class PropertyComparerPredicate : AbstractComparerPredicate
    {
        private List<System.ComponentModel.PropertyDescriptor> rightSideProperties;

        public PropertyComparerPredicate(List<System.ComponentModel.PropertyDescriptor> leftPropertyChain, string expressionOperator, List<System.ComponentModel.PropertyDescriptor> rightPropertyChain) : base(leftPropertyChain, expressionOperator)
        {
            // A null or empty right chain leaves rightSideProperties unset.
            if (rightPropertyChain != null && rightPropertyChain.Count > 0)
                rightSideProperties = rightPropertyChain;
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");
            // Both chains must start on the item's exact type.
            if (rightSideProperties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            object leftSide = PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item);
            object rightSide = PropertyUtilities.GetPropertyValue(rightSideProperties.AsReadOnly(), item);

            // A null on either side ends the test. It is true only when both values are null,
            // whatever the operator.
            if (leftSide == null) return null == rightSide;
            if (rightSide == null) return null == leftSide;
            // The sign comes from right.CompareTo(left), mirroring the constant predicates. With
            // left 3 and right 5 the result is positive, so "<" reads as left < right and matches.
            return EvaluateMatch((rightSide as IComparable).CompareTo(leftSide));
        }

        #endregion
    }
}
