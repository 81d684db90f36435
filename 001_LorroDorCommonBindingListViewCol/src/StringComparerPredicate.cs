/*
 * Tests string properties in one of three modes: an ordered comparison, a caller-supplied regular
 * expression, or a wildcard pattern in which * and % become a regex. The constructor picks the
 * mode once by setting or leaving regex. Matches turns the property value into text and applies
 * that mode.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace LorroDor.Common.BindingListViewCollection
{
    internal class StringComparerPredicate : AbstractComparerPredicate
    {
        private string value;
        private System.Text.RegularExpressions.Regex regex;
        private bool ignoreCase;

        public StringComparerPredicate(List<System.ComponentModel.PropertyDescriptor> propertyChain, string expressionOperator, string valueString, bool isRegex, bool ignoreCase) : base(propertyChain, expressionOperator)
        {
            this.value = valueString;
            this.ignoreCase = ignoreCase;
            // With isRegex the value string is itself the pattern, compiled once here. An invalid
            // pattern makes the Regex constructor throw.
            if (isRegex)
            {
                if (ignoreCase)
                    regex = new System.Text.RegularExpressions.Regex(value, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                else
                    regex = new System.Text.RegularExpressions.Regex(value);
            }
            else
            {
                // Without isRegex, only text containing * or % becomes a regex. Other text leaves
                // regex null and uses ordered comparison.
                if (value.IndexOfAny(new char[] { '%', '*' }) > -1)
                {
                    StringBuilder sb = new StringBuilder();
                    // The pattern is anchored at the start only. "ab*" becomes "^ab.*" and "a%c"
                    // becomes "^a.*c", which also matches "abcd" because no end anchor is added.
                    sb.Append("^");
                    foreach (char c in value)
                    {
                        // Each wildcard expands to ".*". Every other character is escaped, so "."
                        // or "(" in the value match literally.
                        if (c == '*' || c == '%')
                            sb.Append(".*");
                        else
                            sb.Append(System.Text.RegularExpressions.Regex.Escape(c.ToString()));
                    }
                    if (ignoreCase)
                        regex = new System.Text.RegularExpressions.Regex(sb.ToString(), System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                    else
                        regex = new System.Text.RegularExpressions.Regex(sb.ToString());
                }
            }
        }

        #region AbstractComparerPredicate Members

        public override bool Matches(object item)
        {
            if (item == null) throw new ArgumentNullException("item");
            if (properties[0].ComponentType != item.GetType()) throw new ArgumentException("item");

            // Convert.ToString turns a null property value into an empty string, so null is
            // handled by the empty checks below.
            string testValue = Convert.ToString(PropertyUtilities.GetPropertyValue(properties.AsReadOnly(), item));
            bool result = false;
            // An empty constant matches only empty or null values. A non-empty constant never
            // matches an empty value, for any operator.
            if (string.IsNullOrEmpty(value))
                result = string.IsNullOrEmpty(testValue);
            else if (!string.IsNullOrEmpty(testValue))
            {
                if (regex == null)
                {
                    // Case is ignored by lowering both sides with the current culture before the
                    // culture-sensitive CompareTo.
                    if (ignoreCase)
                        result = EvaluateMatch(value.ToLower().CompareTo(testValue.ToLower()));
                    else
                        result = EvaluateMatch(value.CompareTo(testValue));
                }
                else
                {
                    // The regex modes ignore the operator: the success of the match is the whole
                    // result.
                    System.Text.RegularExpressions.Match m = regex.Match(testValue);
                    result = m.Success;
                }
            }
            return result;
        }

        #endregion
    }
}
