/*
 * Declares a child grid bound to one property of a parent type, with row insert and delete.
 */
using System;

namespace Contracts
{
    public interface IChildDataGrid
    {
        void Insert();
        void DeleteCurrent();
        string PropertyName { get; }
        Type PropertyType { get; }
        Type ParentType { get; }
        /// <summary>
        /// Supplies the values that PropertyName, PropertyType and ParentType then return.
        /// </summary>
        void Initialize(string propertyName, Type propertyType, Type parentType);
    }
}
