/*
 * Base for filter predicates that test one item against an operator. Each subclass holds a
 * property chain and a comparison target, implements Matches, and turns a CompareTo result into
 * true or false through EvaluateMatch.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace LorroDor.Common.BindingListViewCollection
{
    internal abstract class AbstractComparerPredicate
    {
        /// <summary>
        /// Property chain read from each item. Entry 0 must be declared on the item's exact type,
        /// and subclasses check the type of the last entry.
        /// </summary>
        protected List<PropertyDescriptor> properties;
        protected string expressionOperator;

        public abstract bool Matches(object item);

        public AbstractComparerPredicate(List<PropertyDescriptor> propertyChain, string expressionOperator)
        {
            if (propertyChain == null || propertyChain.Count == 0) throw new ArgumentException("Properties list is null or empty", "propertyChain");
            this.properties = propertyChain;

            this.expressionOperator = expressionOperator;
        }

        /// <summary>
        /// compareToValue is the sign of target.CompareTo(propertyValue), so each case is mirrored.
        /// With target 10 and property 5 the result is positive and "&lt;" yields true, read as
        /// property &lt; target. An operator not listed here returns false.
        /// </summary>
        protected bool EvaluateMatch(int compareToValue)
        {
            bool mathExpressionIsTrue = false;

            switch (expressionOperator)
            {
                case "<":
                    if (compareToValue > 0) mathExpressionIsTrue = true;
                    break;
                case "<=":
                    if (compareToValue >= 0) mathExpressionIsTrue = true;
                    break;
                case ">":
                    if (compareToValue < 0) mathExpressionIsTrue = true;
                    break;
                case ">=":
                    if (compareToValue <= 0) mathExpressionIsTrue = true;
                    break;
                case "=":
                    if (compareToValue == 0) mathExpressionIsTrue = true;
                    break;
                case "!=":
                case "<>":
                    if (compareToValue != 0) mathExpressionIsTrue = true;
                    break;
            }

            return mathExpressionIsTrue;
        }
    }
}
