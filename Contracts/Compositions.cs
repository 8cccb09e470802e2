/*
 * Seven metadata views inherit TargetType from one base, so an importer can choose among exports
 * by the Type each carries; the last two views declare no metadata.
 */
using System;

namespace Contracts
{
    /// <summary>
    /// Metadata views: MEF reads an export's metadata through these, keyed by their property names.
    /// </summary>
    public interface ITargetTypeProviderComposition
    {
        /// <summary>
        /// MEF does not match an export to an import using these views unless the export has a
        /// TargetType entry of this type.
        /// </summary>
        Type TargetType { get; }
    }

    public interface IBizClassComposition : ITargetTypeProviderComposition { }

    public interface IBizServiceComposition : ITargetTypeProviderComposition { }

    public interface IEditViewComposition : ITargetTypeProviderComposition { }

    public interface ISearchFormComposition : ITargetTypeProviderComposition { }

    public interface IViewModelComposition : ITargetTypeProviderComposition { }

    public interface IViewModelLookupComposition : ITargetTypeProviderComposition { }

    public interface IViewModelManyComposition : ITargetTypeProviderComposition { }

    /// <summary>
    /// This view and the next have no properties, so they place no metadata requirement on exports.
    /// </summary>
    public interface IPartRetrieverComposition { }

    public interface ITypeRetrieverComposition { }
}
