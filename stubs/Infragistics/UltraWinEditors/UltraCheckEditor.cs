// Stand-in for Infragistics.Win.UltraWinEditors.UltraCheckEditor (Infragistics' WinForms
// controls, not served here): a framework CheckBox. A click first raises ValidateCheckState, whose
// handler may replace the new state; a change of state raises CheckedChanged, CheckStateChanged and
// CheckedValueChanged. Appearance shows, CheckedAppearance over it while checked, and
// HotTrackingAppearance over both while the mouse is on the box.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraCheckEditor : CheckBox
    {
        private readonly AppearanceLayers look;
        private Appearance appearance, checkedAppearance, hotTrackingAppearance;
        private EditCheckStyle style;
        private DefaultableBoolean useFlatMode;
        private bool hot;
        private CheckState shownState;

        public UltraCheckEditor()
        {
            AutoCheck = false;
            look = new AppearanceLayers(this, () => new[] { appearance, Checked ? checkedAppearance : null, hot ? hotTrackingAppearance : null });
        }

        public event ValidateCheckStateEventHandler ValidateCheckState;

        /// <summary>Raised after the check state changes.</summary>
        public event EventHandler CheckedValueChanged;

        public new Appearance Appearance
        {
            get
            {
                if (appearance == null) Appearance = new Appearance();
                return appearance;
            }
            set { appearance = value; look.Apply(); }
        }

        public Appearance CheckedAppearance
        {
            get => checkedAppearance;
            set { checkedAppearance = value; look.Apply(); }
        }

        public Appearance HotTrackingAppearance
        {
            get => hotTrackingAppearance;
            set { hotTrackingAppearance = value; look.Apply(); }
        }

        public Color BackColorInternal { get => BackColor; set => BackColor = value; }

        /// <summary>Check shows a box; Button and Switch a push button that stays down; Custom only the appearances' images.</summary>
        public EditCheckStyle Style
        {
            get => style;
            set
            {
                style = value;
                base.Appearance = value == EditCheckStyle.Button || value == EditCheckStyle.Switch || value == EditCheckStyle.Custom
                    ? System.Windows.Forms.Appearance.Button : System.Windows.Forms.Appearance.Normal;
                ShowFlat();
            }
        }

        public DefaultableBoolean UseFlatMode
        {
            get => useFlatMode;
            set { useFlatMode = value; ShowFlat(); }
        }

        private void ShowFlat()
        {
            FlatStyle = style == EditCheckStyle.Custom || useFlatMode == DefaultableBoolean.True ? FlatStyle.Flat : FlatStyle.Standard;
            if (style == EditCheckStyle.Custom) FlatAppearance.BorderSize = 0;
        }

        protected override void OnClick(EventArgs e)
        {
            CheckState next = CheckState == CheckState.Unchecked ? CheckState.Checked
                : CheckState == CheckState.Checked && ThreeState ? CheckState.Indeterminate : CheckState.Unchecked;
            var args = new ValidateCheckStateEventArgs(CheckState, next);
            ValidateCheckState?.Invoke(this, args);
            CheckState = args.NewCheckState;
            base.OnClick(e);
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            base.OnCheckedChanged(e);
            StateChanged(e);
        }

        protected override void OnCheckStateChanged(EventArgs e) => StateChanged(e);

        /// <summary>Raises CheckStateChanged and CheckedValueChanged once for each new state, which some
        /// frameworks signal only through CheckedChanged.</summary>
        private void StateChanged(EventArgs e)
        {
            if (CheckState == shownState) return;
            shownState = CheckState;
            look.Apply();
            base.OnCheckStateChanged(e);
            CheckedValueChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            hot = true;
            look.Apply();
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            hot = false;
            look.Apply();
            base.OnMouseLeave(e);
        }
    }
}
