/*
 * Exports the marked class under the IBizClass contract and records the class it serves as the
 * TargetType export metadata.
 */
using System;

namespace Contracts
{
    public class BizClassAttribute : TargetTypeProviderAttribute, IBizClassComposition
    {
        public BizClassAttribute(Type targetType)
            : base(typeof(IBizClass), targetType)
        {
        }
    }
}
