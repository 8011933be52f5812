// Stand-in for DevExpress XtraSplashScreen and XtraWaitForm (not served), built on Windows Forms: splash and wait
// forms are plain forms shown without animation on the calling thread; commands and captions reach the shown form.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraSplashScreen
{
    public enum ParentFormState { Unlocked, Locked }
    public enum SplashFormStartPosition { Default, Manual }

    /// <summary>Base of a splash form: a borderless form centred on the screen that takes commands.</summary>
    public class SplashScreen : DevExpress.XtraEditors.XtraForm
    {
        public SplashScreen()
        {
            FormBorderStyle = FormBorderStyle.None;
            StartPosition = FormStartPosition.CenterScreen;
            ShowInTaskbar = false;
        }
        public virtual void ProcessCommand(Enum cmd, object arg) { }
    }

    /// <summary>Shows and closes splash and wait forms; Default is the manager of the splash shown, or Nothing.</summary>
    public class SplashScreenManager : Component
    {
        private static SplashScreenManager _default;
        private readonly Form _parent;
        private readonly Type _waitFormType;
        private Form _form;
        private Form _lockedOwner;

        public SplashScreenManager() { }
        public SplashScreenManager(Form parentForm, Type waitFormType, bool useFadeIn, bool useFadeOut) { _parent = parentForm; _waitFormType = waitFormType; }
        /// <summary>
        /// throwExceptionIfAlreadyOpened is ignored here, and ShowWaitForm returns without an
        /// exception when a form is already visible; DevExpress throws in that case when the flag
        /// is true.
        /// </summary>
        public SplashScreenManager(Form parentForm, Type waitFormType, bool useFadeIn, bool useFadeOut, bool throwExceptionIfAlreadyOpened) : this(parentForm, waitFormType, useFadeIn, useFadeOut) { }
        public SplashScreenManager(IContainer container) : this() { container?.Add(this); }

        public static SplashScreenManager Default => _default;
        public bool IsSplashFormVisible => _form != null && !_form.IsDisposed && _form.Visible;
        public SplashFormStartPosition SplashFormStartPosition { get; set; }
        public Form ParentForm => _parent;

        private void Open(Type type, Form owner, ParentFormState state)
        {
            _form = (Form)Activator.CreateInstance(type);
            _form.StartPosition = owner != null ? FormStartPosition.CenterParent : FormStartPosition.CenterScreen;
            if (owner != null && state == ParentFormState.Locked && owner.Enabled) { owner.Enabled = false; _lockedOwner = owner; }
            if (owner != null && owner.IsHandleCreated && !owner.IsDisposed) _form.Show(owner); else _form.Show();
            _form.Refresh();
        }

        private void Close()
        {
            var owner = _lockedOwner;
            var form = _form;
            _lockedOwner = null;
            _form = null;
            if (owner != null && !owner.IsDisposed) { if (owner.InvokeRequired) owner.BeginInvoke(new Action(() => owner.Enabled = true)); else owner.Enabled = true; }
            if (form != null && !form.IsDisposed) { if (form.InvokeRequired) form.BeginInvoke(new Action(form.Close)); else form.Close(); }
        }

        public static void ShowForm(Type type) => ShowForm(null, type, false, false, ParentFormState.Unlocked);
        public static void ShowForm(Type type, bool useFadeIn, bool useFadeOut) => ShowForm(null, type, useFadeIn, useFadeOut, ParentFormState.Unlocked);
        public static void ShowForm(Form parentForm, Type type) => ShowForm(parentForm, type, false, false, ParentFormState.Unlocked);
        public static void ShowForm(Form parentForm, Type type, bool useFadeIn, bool useFadeOut) => ShowForm(parentForm, type, useFadeIn, useFadeOut, ParentFormState.Unlocked);
        public static void ShowForm(Form parentForm, Type type, bool useFadeIn, bool useFadeOut, ParentFormState parentFormState)
        {
            if (_default != null) throw new InvalidOperationException("Splash Form has already been opened.");
            var m = new SplashScreenManager();
            _default = m;
            m.Open(type, parentForm, parentFormState);
        }
        public static void ShowForm(object parentForm, Type type, bool useFadeIn, bool useFadeOut, ParentFormState parentFormState) => ShowForm(parentForm as Form, type, useFadeIn, useFadeOut, parentFormState);

        public static void CloseForm() => CloseForm(false);
        public static void CloseForm(bool throwExceptionIfAlreadyClosed)
        {
            if (_default == null) { if (throwExceptionIfAlreadyClosed) throw new InvalidOperationException("Splash Form is not opened."); return; }
            var m = _default;
            _default = null;
            m.Close();
        }
        /// <summary>
        /// closingDelay and parentForm are ignored and the form closes at once; DevExpress waits
        /// the given delay before closing the form.
        /// </summary>
        public static void CloseForm(bool throwExceptionIfAlreadyClosed, int closingDelay, Form parentForm) => CloseForm(throwExceptionIfAlreadyClosed);

        public void SendCommand(Enum cmd, object arg)
        {
            var form = _form;
            if (form == null || form.IsDisposed) return;
            if (form.InvokeRequired) { form.BeginInvoke(new Action(() => SendCommand(cmd, arg))); return; }
            if (form is SplashScreen s) s.ProcessCommand(cmd, arg);
            else if (form is DevExpress.XtraWaitForm.WaitForm w) w.ProcessCommand(cmd, arg);
            form.Refresh();
        }

        public void ShowWaitForm()
        {
            if (IsSplashFormVisible || _waitFormType == null) return;
            Open(_waitFormType, _parent, ParentFormState.Unlocked);
        }
    }
}

namespace DevExpress.XtraWaitForm
{
    /// <summary>Base of a wait form: a small borderless form with a caption and a description.</summary>
    public class WaitForm : DevExpress.XtraEditors.XtraForm
    {
        public WaitForm()
        {
            FormBorderStyle = FormBorderStyle.FixedSingle;
            ControlBox = false;
            StartPosition = FormStartPosition.CenterParent;
            ShowInTaskbar = false;
        }
        public virtual void SetCaption(string caption) { }
        public virtual void ProcessCommand(Enum cmd, object arg) { }
    }

    /// <summary>Caption, description and a moving bar: a label pair over a marquee ProgressBar.</summary>
    public class ProgressPanel : Panel
    {
        private readonly Label _caption = new Label { Dock = DockStyle.Top, Height = 20, Font = new Font(Control.DefaultFont, FontStyle.Bold) };
        private readonly Label _description = new Label { Dock = DockStyle.Top, Height = 36 };
        private readonly ProgressBar _bar = new ProgressBar { Dock = DockStyle.Top, Style = ProgressBarStyle.Marquee, Height = 10 };
        public ProgressPanel()
        {
            Controls.Add(_bar);
            Controls.Add(_description);
            Controls.Add(_caption);
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
        }
        public string Caption { get => _caption.Text; set => _caption.Text = value; }
        public string Description { get => _description.Text; set => _description.Text = value; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        /// <summary>
        /// AppearanceCaption, BarAnimationElementThickness, BorderStyle and WaitAnimationType are
        /// only stored here and change nothing on screen, while DevExpress applies them to the
        /// caption and the animated bar.
        /// </summary>
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public int BarAnimationElementThickness { get; set; }
        public new DevExpress.XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public DevExpress.Utils.Animation.WaitingAnimatorType WaitAnimationType { get; set; }
        public bool ShowCaption { get => _caption.Visible; set => _caption.Visible = value; }
    }
}
