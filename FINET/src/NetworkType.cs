/*
 * Names the node types a network is built with; hidden nodes are built with type 2.
 */
namespace FINET
{
    public enum NetworkType
    {
        HiddenNode = 2
    }
}
