/*
 * Resolves dotted property paths such as "Address.City" into chains of component-model
 * PropertyDescriptors, and reads values through them for sorting and Find in
 * BindingListViewCollection.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace LorroDor.Common.BindingListViewCollection {
    internal static class PropertyUtilities {

        /// <summary>
        /// Each name is looked up on the type of the previous step's property, starting at
        /// objectType. A name that fails is skipped, so the count falls short and the whole chain
        /// is cleared; a null or empty path also returns an empty list.
        /// </summary>
        public static List<PropertyDescriptor> GetPropertyChain(Type objectType, string propertyName) {
            List<PropertyDescriptor> propertyChain = new List<PropertyDescriptor>();
            string[] properties = new string[0];
            if (!string.IsNullOrEmpty(propertyName)) {
                Type currentType = objectType;
                properties = propertyName.Split('.');
                for (int i = 0; i < properties.Length; i++) {
                    PropertyDescriptor descriptor = TypeDescriptor.GetProperties(currentType)[properties[i]];
                    if (descriptor != null) {
                        currentType = descriptor.PropertyType;
                        propertyChain.Add(descriptor);
                    }
                }
            }
            if (propertyChain.Count != properties.Length) {
                propertyChain.Clear();
            }
            return propertyChain;

        }

        /// <summary>
        /// Follows the chain from item and stops at the first null, returning null; an empty chain
        /// also returns null.
        /// </summary>
        public static object GetPropertyValue(ReadOnlyCollection<PropertyDescriptor> properties, object item) {
            object property = item;
            object value = null;
            for (int i = 0; i < properties.Count; i++) {
                value = properties[i].GetValue(property);
                if (value == null) {
                    break;
                }
                property = value;
            }
            return value;
        }
    }
}
