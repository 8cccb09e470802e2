/*
 * Exports the marked class under the ITargetTypePartRetriever contract, one use per class, as a
 * metadata attribute; it implements IPartRetrieverComposition, the same interface as
 * PartRetrieverAttribute.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = false)]
    [MetadataAttribute]
    public class TargetTypePartRetrieverAttribute : ExportAttribute, IPartRetrieverComposition
    {
        public TargetTypePartRetrieverAttribute()
            : base(typeof(ITargetTypePartRetriever))
        {
        }
    }
}
