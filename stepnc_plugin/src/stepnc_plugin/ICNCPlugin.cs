/*
 * Defines the contract a CNC connection plugin fulfils: connect and disconnect, report connection
 * state, and read the current block and XYZ position along with that position's units and block
 * numbering.
 */
namespace stepnc_plugin
{
    public interface ICNCPlugin
    {
        bool LoadCNC();
        void UnloadCNC();
        bool IsConnected();
        bool GetProgramPosition(out long block, out double x, out double y, out double z);
        UnitType GetProgramPositionUnit();
        BlockNumberType GetProgramBlockType();
        bool IsSTEPNCPosition();
        string GetMachineDesc();
        void SetCurrentProgram(string path);
    }

    public enum BlockNumberType
    {
        NLabel = 0,
        BlockCount = 1
    }

    public enum UnitType
    {
        UnitMM = 0,
        UnitInch = 1
    }
}
