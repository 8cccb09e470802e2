/*
 * Exports the marked class under the IBizService contract; the constructor's target type is kept
 * by the base attribute and published as export metadata.
 */
using System;

using System.ComponentModel.Composition;

namespace Contracts
{
    
    public class BizServiceAttribute : TargetTypeProviderAttribute, IBizServiceComposition
    {
        public BizServiceAttribute(Type targetType)
            : base(typeof(IBizService), targetType)
        {
        }
    }
}
