/*
 * Turns a textual filter such as "Age >= 18 AND Name = 'Bob'" into a list of predicates over the
 * properties of T, then tests items against that list. Setting the filter string, or passing it to
 * the constructor, runs BuildPredicates. BuildPredicates splits the text on AND/OR and hands each
 * clause to GetPredicate, which resolves the property path and picks a typed comparer. Each
 * predicate is stored with the operator that follows it, and Evaluate folds the stored predicates
 * left to right using those operators. The case-insensitivity flag is read only while predicates
 * are being built.
 */
using System;
using System.ComponentModel;
using System.Globalization;
using System.Text.RegularExpressions;
using System.Collections.Generic;

namespace LorroDor.Common.BindingListViewCollection
{
	/// <summary>
	/// Contract for a text-driven item filter: the filter text, a test of a single item against it,
	/// and a switch for case-insensitive string matching.
	/// </summary>
	public interface IFilterEngine
	{
		#region Properties

		string FilterString
		{
			get;
			set;
		}
		
		#endregion

		#region Methods

		bool Evaluate(object item);

		#endregion

        bool IgnoreCaseStringFiltering
        {
        	get;
        	set;
        }
    }

	internal class DefaultFilterEngine<T> : IFilterEngine
	{
		#region Nested Classes

		/// <summary>
		/// Operator joining a clause to the clause after it; None marks the last clause or a lone
		/// one.
		/// </summary>
		public enum LogicalOperator
		{
			None,
			And,
			Or
		}

		/// <summary>
		/// Pairs a built clause with the operator that follows it in the filter text, so each
		/// operator is stored on its left-hand clause.
		/// </summary>
		public class PredicateData
		{
			#region Fields

			private Predicate<object> predicate;
			private LogicalOperator logicalOperator;

			#endregion

			#region Methods

			public PredicateData(Predicate<object> predicate, LogicalOperator logicalOperator)
			{
				this.predicate = predicate;
				this.logicalOperator = logicalOperator;
			}

			#endregion

			#region Properties

			public Predicate<object> Predicate
			{
				get { return predicate; }
			}

			public LogicalOperator LogicalOperator
			{
				get { return logicalOperator; }
			}

			#endregion
		}

		#endregion

		#region Fields

		private string filterString;
		/// <summary>
		/// Clauses in filter-text order; cleared and rebuilt whenever predicates are built.
		/// </summary>
		private List<PredicateData> predicatesData;
		/// <summary>
		/// Passed by value into each string comparer as it is built, so later changes don't reach
		/// existing predicates.
		/// </summary>
		private bool ignoreCaseFiltering;

		#endregion

		#region Constructor

		/// <summary>
		/// Leaves the filter empty, so Evaluate returns true for every item until FilterString is
		/// set.
		/// </summary>
		public DefaultFilterEngine(bool ignoreCaseStringComparing)
		{
			ignoreCaseFiltering = ignoreCaseStringComparing;
			predicatesData = new List<PredicateData>();
		}

		public DefaultFilterEngine(string filterString, bool ignoreCaseStringComparing)
		{
			ignoreCaseFiltering = ignoreCaseStringComparing;
			this.filterString = filterString;

			predicatesData = new List<PredicateData>();

			// Parses immediately, so an invalid filter string throws from the constructor.
			BuildPredicates();
		}

		#endregion

		#region Properties

		public string FilterString
		{
			get { return filterString; }

			set
			{
				// Rebuilds only when the text changes; reassigning the same text after toggling
				// IgnoreCaseStringFiltering keeps the old predicates.
				if (filterString != value)
				{
					filterString = value;
					BuildPredicates();
				}
			}
		}

		public bool IgnoreCaseStringFiltering
		{
			get { return ignoreCaseFiltering; }
			// Does not rebuild predicates; the new setting applies only to predicates built after
			// this.
			set { ignoreCaseFiltering = value; }
		}
		
		#endregion

		#region Methods

        /// <summary>
        /// Folds clauses strictly left to right with no AND-over-OR precedence, so "A OR B AND C"
        /// evaluates as (A | B) &amp; C. The operator applied to a clause is the one stored on the
        /// previous clause. Every clause is evaluated, because &amp;= and |= do not short-circuit.
        /// An empty list yields true.
        /// </summary>
        public bool Evaluate(object item)
		{
            LogicalOperator previousLogicalOperator = LogicalOperator.None;
            bool result = true;

            foreach (PredicateData predicateData in predicatesData)
            {
                switch (previousLogicalOperator)
                {
                    case LogicalOperator.None:
                        result = predicateData.Predicate(item);
                        break;

                    case LogicalOperator.And:
                        result &= predicateData.Predicate(item);
                        break;

                    case LogicalOperator.Or:
                        result |= predicateData.Predicate(item);
                        break;
                }

                // Keep this clause's trailing operator for combining the next clause.
                previousLogicalOperator = predicateData.LogicalOperator;
            }
			
			return result;
		}

		private void BuildPredicates()
		{
			// Clearing first means a parse error part-way through leaves only the clauses built
			// before it, while filterString already holds the new text.
			predicatesData.Clear();

			if (!String.IsNullOrEmpty(filterString))
			{
				// Create the logical operator pattern
				Regex splitPattern = new Regex(@"\s+(AND|OR)\s+", RegexOptions.IgnoreCase);

				// Because the operator is a capturing group, Regex.Split keeps it in the output:
				// "Age > 5 and Name = 'x'" gives ["Age > 5", "and", "Name = 'x'"]. Clauses
				// therefore sit at even indices and operators at odd ones. An operator counts as a
				// separator only with whitespace on both sides.
				string[] tokens = splitPattern.Split(filterString);
				
				if (tokens != null && 0 < tokens.Length)
				{
					for (int i = 0; i < tokens.Length; i += 2)
					{
						LogicalOperator logicalOperator = LogicalOperator.None;

						Predicate<object> predicate = null;
						string expression = tokens[i].Trim();

                        // A clause token that is only the word AND or OR produces no predicate and
                        // is skipped.
                        if (expression.ToUpper(CultureInfo.InvariantCulture) != "AND" && expression.ToUpper(CultureInfo.InvariantCulture) != "OR")
                        {
                            // Build the predicate
                            predicate = GetPredicate(expression);

                            // Get the next logical operator
                            if (i < tokens.Length - 1)
                            {
                                // The split pattern ignores case, so the captured operator is
                                // upper-cased before matching. The last clause has no following
                                // token and keeps None.
                                switch (tokens[i + 1].ToUpper(CultureInfo.InvariantCulture))
                                {
                                    case "AND":
                                        logicalOperator = LogicalOperator.And;
                                        break;

                                    case "OR":
                                        logicalOperator = LogicalOperator.Or;
                                        break;

                                    default:
                                        throw new ArgumentOutOfRangeException("filterString", "Invalid logical operator in filter string.");
                                }
                            }
                        }
                        
                        if (predicate != null)
						{
							// Encapsulate the predicate data
							predicatesData.Add(new PredicateData(predicate, logicalOperator));
						}
					}
				}
			}
		}

		/// <summary>
		/// Parses one clause of the form "property operator value" into a predicate. The property
		/// is a dotted path resolved on T. If the value also resolves as a property path of T, the
		/// two properties are compared, as in "Start &lt; End". Otherwise a string property with a
		/// regex("...") value gets a regex comparer. Any other value is unquoted, "null" is mapped
		/// to null, and a comparer is chosen by the property's final type.
		/// </summary>
		private Predicate<object> GetPredicate(string expression)
		{		
			// Get property name operator and value

			Match match = null;
            string property;
			string value;
			string oppr;

            // Match the expression of the form:
            // property operator value
            
            Regex pattern1 = new Regex(@"(?<Property>^[a-zA-Z_]{1}[a-zA-Z0-9_\.]+)\s*(?<Operator><>|!=|>=|<=|=|<|>)\s*(?<Value>.+)");
            // Two-character operators come before their one-character prefixes in the alternation,
            // so "a >= 3" yields ">=" rather than ">" with value "= 3". The Value group takes the
            // rest of the clause.
            match = pattern1.Match(expression);

            if (match != null && match.Success)
            {
                property = match.Groups["Property"].Value;
                oppr = match.Groups["Operator"].Value;
                value = match.Groups["Value"].Value;
            }
            else
            {
                throw new ArgumentException(
                    "Invalid expression format. Filter string muste be of the form '<property_name> <operator> <value>.", "expression"); 
            }

			// The last descriptor of the chain gives the type used to pick the comparer; an empty
			// chain means the path did not resolve.
			List<PropertyDescriptor> propertyChain = PropertyUtilities.GetPropertyChain(typeof(T), property);

			if (propertyChain.Count == 0)
			{
				throw new ArgumentException("The property '" + property + "' is not a property of the list item type.", "Filter");
			}
			
			// Tries the value as a property path too. A non-empty chain switches to
			// property-to-property comparison and requires both final types to be identical.
			List<PropertyDescriptor> comparingPropertyChain = PropertyUtilities.GetPropertyChain(typeof(T), value);
			if (0 < comparingPropertyChain.Count && propertyChain[propertyChain.Count - 1].PropertyType != comparingPropertyChain[comparingPropertyChain.Count - 1].PropertyType)
			{
				throw new ArgumentException("Comparing properties must be of same type.");
			}

            #region String Comparing

            // Only literal values on string properties can use regex(...) syntax; for example,
            // Name = regex("^A.*") passes ^A.* with the regex flag set.
            if (propertyChain[propertyChain.Count - 1].PropertyType == typeof(string) && comparingPropertyChain.Count == 0)
            {
                string regExpression = GetRegularExpression(value);
                // An empty pattern, or a value not in regex(...) form, falls through to the
                // literal handling below.
                if (!string.IsNullOrEmpty(regExpression))
                {
                	value = regExpression;
                	return new Predicate<object>(new StringComparerPredicate(propertyChain, oppr, value, true, ignoreCaseFiltering).Matches);
                }
            }
            
            if (comparingPropertyChain.Count == 0)
            {
                // See if we have a string
                if (value[0] == '\'')
                {
                    if (value[value.Length - 1] != '\'')
                    {
                        throw new ArgumentException("Unbalanced quotes in property value.", "Filter");
                    }

                    value = value.Trim('\'');
                }
                else if (value[0] == '"')
                {
                    if (value[value.Length - 1] != '"')
                    {
                        throw new ArgumentException("Unbalanced quotes in property value.", "Filter");
                    }

                    value = value.Trim('"');
                }

                // Check for a null value
                if (String.Compare(value, "null", true, CultureInfo.InvariantCulture) == 0)
                {
                    value = null;
                }
            }

            #endregion

            Type propertyType = propertyChain[propertyChain.Count - 1].PropertyType;

            // Property-to-property comparison takes priority over the type dispatch below.
            if (0 < comparingPropertyChain.Count)
            {
                // Comparing two poperties
				return new Predicate<object>(new PropertyComparerPredicate(propertyChain, oppr, comparingPropertyChain).Matches);
            }

            else if (propertyType == typeof(sbyte))
            {
                return new Predicate<object>(new SByteComparerPredicate(propertyChain, oppr, value).Matches);
            }

            if (propertyType == typeof(byte))
            {
            	return new Predicate<object>(new ByteComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(short))
            {
                return new Predicate<object>(new ShortComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(ushort))
            {
                return new Predicate<object>(new UShortComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(int))
            {
                return new Predicate<object>(new IntComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(uint))
            {
                return new Predicate<object>(new UIntComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(long))
            {
                return new Predicate<object>(new LongComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(ulong))
            {
                return new Predicate<object>(new ULongComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(char))
            {
                return new Predicate<object>(new CharComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(float))
            {
                return new Predicate<object>(new FloatComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(double))
            {
                return new Predicate<object>(new DoubleComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(bool))
            {
                return new Predicate<object>(new BooleanComparerPredicate(propertyChain, oppr, value).Matches);
            }

            else if (propertyType == typeof(decimal))
            {
                return new Predicate<object>(new DecimalComparerPredicate(propertyChain, oppr, value).Matches);
            }
                        
            else if (propertyType == typeof(string))
            {
                return new Predicate<object>(new StringComparerPredicate(propertyChain, oppr, value, false, ignoreCaseFiltering).Matches);
            }

            else if (propertyType == typeof(DateTime))
            {
                return new Predicate<object>(new DateTimeComparerPredicate(propertyChain, oppr, value).Matches);
            }
        
            else
            {
                // Types without a dedicated comparer, enums among them, fall back to the string
                // comparer without regex.
                return new Predicate<object>(new StringComparerPredicate(propertyChain, oppr, value, false, ignoreCaseFiltering).Matches);
            }            
		}

        private string GetRegularExpression(string input)
        {
            string expression = String.Empty;

            // Captures the text between double quotes in regex("..."), ignoring case and spaces
            // around the parentheses; the captured pattern cannot contain a double quote.
            Regex pattern = new Regex(@"regex\s*\(\s*""([^""]*)""\s*\)", RegexOptions.IgnoreCase);
            bool success = pattern.IsMatch(input);
            if (success)
            {
                Match match = pattern.Match(input);
                if (match != null && 1 < match.Groups.Count)
                {
                    Group group = match.Groups[1];
                    expression = group.Value;
                }
            }

            // Empty when the input is not in regex(...) form.
            return expression;
        }
		#endregion
	}
}
