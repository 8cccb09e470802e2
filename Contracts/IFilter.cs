/*
 * Declares an empty class that serves as the filter argument throughout these contracts.
 */
namespace Contracts
{
    public class IFilter
    {
    }
}
