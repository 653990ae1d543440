namespace telmevia
{
    // Names the designers give the values of SkinButton.CheckBoxStyle (0 plain, 1 sticky,
    // 2 group), SkinButton.CheckStatus (0 unchecked), SkinButton.PixelAlign and
    // SkinTextBox.Status (0 normal).
    public enum CheckBoxStyles { None }
    public enum SkinStyle { none }
    public enum SkinButtonCheckBoxStyleEnum { None }
    public enum CheckBoxStyle { Regular }
    public enum ButtonCheckStyles { CheckBox }
    public enum Skin2BoxSyle { MultipleChoice }
    public enum eCheckBoxStyle { None, sTextLeft = 0 }

    public enum CheckStatus { cs0, Unchecked = 0 }
    public enum CheckBoxStatuses { None }
    public enum CheckBoxStatus { Enabled_Unchecked }
    public enum CheckStatuses { None }
    public enum SkinButtonCheckStatusEnum { Unchecked }
    public enum ButtonCheckStatus { Enabled }
    public enum Skin2BoxChecked { UnChecked }
    public enum eCheckBoxStatus { Unchecked }
    public enum eCheckStatus { sIsOff }

    public enum PixelAlignmentType { None }
    public enum PixelAlignStyles { None }
    public enum PixelAlignedButton { None }
    public enum PixelAlignment { None }
    public enum PixelAlignmentStyle { Bottom }
    public enum PixelAligns { Align_none, Align_top }
    public enum ImagePixelAlign { None }
    public enum ePixelAlign { sLeft }
    public enum align { none, middlecenter }

    public enum eTextBoxStatus { sNormal }

    /// <summary>
    /// Values of a panel's RoundedCorners: 1 rounds the top corners, 2 the bottom ones.
    /// </summary>
    public enum PanelStyle { TopLeft = 1, BottomLeft = 2 }

    public static class SkinPanel
    {
        public enum PanelRoundedCorners { NorthWest = 1, SouthEast = 2 }
    }

    public static class SkinControl
    {
        public enum PixelAlignTypes { None }
    }

    public static class SkinEnum
    {
        public enum CAPTIONSIZE { Small, Large }
        public enum SKINBORDER { AboveLine, Circular }
    }
}
