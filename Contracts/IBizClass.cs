namespace Contracts
{
    /// <summary>
    /// A business class; its InstanceState is the one ICoreBiz declares.
    /// </summary>
    public interface IBizClass : ICoreBiz
    {
    }
}
