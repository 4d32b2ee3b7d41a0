// Enumerations of the dashboard model (namespace WinDashboard.Dashboard.Enums, as the files import it).
// They are saved with the model in .dsh/.dsf files.
namespace WinDashboard.Dashboard.Enums
{
    public enum PageType
    {
        Standard,
        Overview
    }

    public enum ObjectType
    {
        Label,
        Line,
        Rectangle,
        Circle,
        Rhombus,
        Image,
        Button,
        BulbImage,
        Checkbox,
        Combobox,
        Listbox,
        Textbox,
        NumericUpDown,
        OnOff,
        RadioButton,
        FlowLayoutPanel,
        Chart,
        LTLcontainer,
        LNLcontainer,
        Gauge1,
        Gauge2,
        Gauge3,
        Gauge4,
        Gauge5,
        Gauge6,
        Gauge7,
        Gauge9,
        Gauge10,
        Bulb
    }

    public enum GaugeTypes
    {
        Round,
        RoundAS,
        HalfRoundLeft,
        HalfRoundLeftAS,
        HalfRoundRight,
        HalfRoundRightAS,
        ScalaHoriz,
        ScalaHorizAS,
        ScalaVert,
        ScalaVertAS,
        ScalaVertMarks,
        ScalaVertMarksMedium,
        ScalaVertSmall,
        Thermometer,
        GageDialGrey,
        GageDialGreyAS,
        GageDialFullColor,
        GageDialHalfColor
    }

    public enum LineTypes
    {
        Horiz,
        Vert,
        Other
    }

    public enum ItemStatus
    {
        Ok,
        WithoutParameter,
        ParameterNotExist,
        ParamterNotBit,
        OutOfRange,
        UnitNotMatch,
        ParameterMinValueNotMatch,
        ParameterMaxValueNotMatch
    }

    public enum Moves
    {
        Home,
        Back,
        Forward
    }

    public enum PanelDock
    {
        Left,
        Bottom
    }

    /// <summary>What a label shows of its parameter; 0 (Freetext) is the label's own caption.</summary>
    public enum ParameterDisplay
    {
        Freetext = 0,
        Value,
        Name,
        Unit
    }

    public enum FunctionName
    {
        CurveTime,
        Reset,
        ResetControlUnit,
        SetParameterValue
    }

    public enum FunctionType
    {
        Curve,
        Map
    }

    /// <summary>Index of a language in the tool-tip table; the same order as the host's language index.</summary>
    public enum E_Title_ID_Tooltip
    {
        E_German,
        E_English,
        E_Russian,
        E_French,
        E_Chinese
    }

    public enum ElementState
    {
        Disabled,
        Enabled
    }
}
