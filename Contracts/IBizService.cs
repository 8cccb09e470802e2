/*
 * Declares an untyped business service that answers per-property questions by property name.
 */
namespace Contracts
{
    public interface IBizService
    {
        /// <summary>
        /// IndexerName makes the compiled indexer a property named IsSearchProperty instead of the
        /// default Item.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("IsSearchProperty")]
        bool this[string propertyName] { get; }

        bool CanReadProperty(string propertyName);
    }
}
