/*
 * Declares lookup of a part of type T keyed by a target type, given as a Type or as a type name.
 */
using System;

namespace Contracts
{
    public interface ITargetTypePartRetriever
    {
        T GetItem<T>(Type targetType);
        /// <summary>
        /// These overloads add a useDefault flag to each form of the key.
        /// </summary>
        T GetItem<T>(Type targetType, bool useDefault);
        T GetItem<T>(string targetTypeName);
        T GetItem<T>(string targetTypeName, bool useDefault);
    }
}
