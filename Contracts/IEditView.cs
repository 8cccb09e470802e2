/*
 * Declares a view that is prepared for a target type and a filter before use.
 */
using System;

namespace Contracts
{
    public interface IEditView
    {
        void Initialize(Type targetType, IFilter filter);
    }
}
