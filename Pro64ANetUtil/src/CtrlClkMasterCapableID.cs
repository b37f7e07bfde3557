/*
 * Lists the four ctrl/clock master and slave role combinations as bytes 0 to 3, with MAX at 4 and
 * 0xFF marking invalid.
 */
namespace Pro64ANetUtil
{
    public enum CtrlClkMasterCapableID : byte
    {
        CTRL_SLAVE_CLK_SLAVE_CAPABLE,

        CTRL_SLAVE_CLK_MASTER_CAPABLE,

        CTRL_MASTER_CLK_MASTER_CAPABLE,

        CTRL_MASTER_CLK_SLAVE_CAPABLE,

        MAX_CTRL_CLK_MASTER_CAPABLE,

        CTRL_CLK_MASTER_CAPABLE_INVALID = 0xFF

    }
}
