// Stand-in for Infragistics.Win.Misc.UltraButton (Infragistics' WinForms controls, not served
// here): a framework Button that shows its Appearance and button style, and gives its form its
// DialogResult before Click as on Windows, where a Click handler may still change it.
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public class UltraButton : Button
    {
        private readonly AppearanceLayers look;
        private Appearance appearance;
        private UIElementButtonStyle buttonStyle;
        private DialogResult dialogResult;

        public UltraButton()
        {
            look = new AppearanceLayers(this, () => new[] { appearance });
        }

        /// <summary>The button's look; one is made on first use.</summary>
        public Appearance Appearance
        {
            get
            {
                if (appearance == null) Appearance = new Appearance();
                return appearance;
            }
            set { appearance = value; look.Apply(); }
        }

        /// <summary>Mono's form field for its DialogResult: its setter closes a modal form at once,
        /// where Windows closes it only after the click.</summary>
        private static readonly FieldInfo formResult =
            typeof(Form).GetField("dialog_result", BindingFlags.Instance | BindingFlags.NonPublic);

        /// <summary>Kept here, not in the framework Button, which would set the form's before Click.</summary>
        public override DialogResult DialogResult { get => dialogResult; set => dialogResult = value; }

        /// <summary>The form holds the button's result while the Click handlers run, without
        /// closing. The form keeps a result a handler set on it (None keeps it open), or a close
        /// a handler began; else it gets the button's result as the handlers left it.</summary>
        protected override void OnClick(EventArgs e)
        {
            Form form = FindForm();
            if (form == null) { base.OnClick(e); return; }
            DialogResult given = dialogResult;
            bool closing = false;
            FormClosingEventHandler seen = (s, a) => closing = true;
            formResult.SetValue(form, given);
            form.FormClosing += seen;
            try { base.OnClick(e); }
            finally { form.FormClosing -= seen; }
            if (!closing && form.DialogResult == given) form.DialogResult = dialogResult;
        }

        public Color BackColorInternal { get => BackColor; set => BackColor = value; }

        public UIElementButtonStyle ButtonStyle
        {
            get => buttonStyle;
            set
            {
                buttonStyle = value;
                FlatStyle = value == UIElementButtonStyle.FlatBorderless ? FlatStyle.Flat : FlatStyle.Standard;
                FlatAppearance.BorderSize = value == UIElementButtonStyle.FlatBorderless ? 0 : 1;
            }
        }
    }
}
