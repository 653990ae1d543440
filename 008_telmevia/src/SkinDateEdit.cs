using DevExpress.XtraEditors;

namespace telmevia
{
    // The skin's date, time and number editors.
    public class SkinDateEdit : DateEdit
    {
        public bool WatchedMultiSelect { get; set; }
    }

    public class SkinTimeEdit : TimeEdit
    {
    }

    public class SkinSpinEdit : SpinEdit
    {
    }
}
