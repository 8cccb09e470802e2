/*
 * Declares an untyped view model with a change state and initialize, delete and update operations.
 */
namespace Contracts
{
    public interface IViewModel
    {
        InstanceState InstanceState { get; }
        void Initialize();
        void Delete();
        void Update();
    }
}
