/*
 * Lets an owner clear a command's injected callbacks through one shared method.
 */
namespace PLC.Controls
{
    interface IRemoveDelegates
    {
        void ResetDelegates();
    }
}
