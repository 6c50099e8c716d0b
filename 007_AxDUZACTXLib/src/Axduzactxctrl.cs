/*
 * Hosts an ActiveX unzip control on a Windows Forms form through AxHost and exposes its
 * properties, About method and events as .NET members. The base constructor gets the control's
 * class id. AxHost then creates the control, calls AttachInterfaces to store it as Iduzactxctrl in
 * ocx, and calls CreateSink to connect an event multicaster through a connection point, which
 * DetachSink undoes. Each property accessor, and About, forwards straight to ocx and throws
 * InvalidActiveXStateException while ocx is null; Enabled instead falls back to the host's own
 * value. The internal RaiseOn methods fire the public events, and the multicaster is built with
 * this control.
 */
namespace AxDUZACTXLib {
    using System;
    using System.Runtime.InteropServices;
    using System.ComponentModel;
    using System.Windows.Forms;


    /// <summary>
    /// Windows Forms host for the UNZIP ActiveX control. Its class id is the unzip stand-in's own
    /// (DUZACTXLib.duzactxctrl); the real control's isn't in the repository.
    /// </summary>
    [ClsidAttribute("{dd91e884-5ca9-49a4-b1ec-4a4ffb8adf3f}")]
    [DefaultEventAttribute("UnZipMajorStatus")]
    [DesignTimeVisibleAttribute(true)]
    public class Axduzactxctrl : AxHost {
        
        /// <summary>
        /// Null until AttachInterfaces casts the created control; every forwarding member checks it
        /// first.
        /// </summary>
        private DUZACTXLib.Iduzactxctrl ocx;

        /// <summary>
        /// The sink object given to the connection point, built with this control so that it can
        /// reach the RaiseOn methods.
        /// </summary>
        private AxduzactxctrlEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Set by CreateSink when connecting succeeds and used by DetachSink to disconnect. It
        /// stays null if making the connection threw.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        

        /// <summary>
        ///Initializes a new instance of the <see cref='Axduzactxctrl'/> class.
        /// </summary>
        public Axduzactxctrl() : 
                base("dd91e884-5ca9-49a4-b1ec-4a4ffb8adf3f") {
            // Registers About as the method AxHost calls when it is asked to show the control's
            // about box.
            SetAboutBoxDelegate(new AboutBoxDelegate(About));
        }

        /// <summary>
        /// Hidden keeps the Windows Forms designer from writing this value into generated code, so
        /// the value lives only on the running control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-500)]
        public virtual bool AutoSize {
            get {
                if ((ocx == null)) {
                    // Before the control exists, or if the cast in AttachInterfaces failed, the
                    // get throws, naming the property and saying that it was a get.
                    throw new AxHost.InvalidActiveXStateException("AutoSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoSize;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value goes to the control unchanged; this wrapper keeps no copy of it.
                this.ocx.AutoSize = value;
            }
        }

        /// <summary>
        /// Unlike the other properties, Enabled never throws. Its getter asks the control only once
        /// the control exists and base.PropsValid() says its properties can be read; otherwise it
        /// returns the host's Enabled.
        /// </summary>
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        public override bool Enabled {
            get {
                if (((ocx != null) 
                            && base.PropsValid())) {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set {
                // The host's value is set first, so it holds even when no control exists yet. It
                // is passed on to the control only when one exists.
                base.Enabled = value;
                if ((ocx != null)) {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        /// <summary>
        /// Read-only and Browsable(false), so it stays out of the Properties window. ComAliasName
        /// records the value as an Int32 in the type library.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-515)]
        [ComAliasName("System.Int32")]
        public virtual int Window {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Window", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Window;
            }
        }

        /// <summary>
        /// Valid can be written as well as read, and like AutoSize it throws in either direction
        /// while there is no control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-524)]
        public virtual bool Valid {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Valid", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Valid;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Valid", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Valid = value;
            }
        }

        /// <summary>
        /// Like every property after it, a plain pass-through: the value goes to or comes from the
        /// control unchanged, and nothing here checks its range or content.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ActionDZ {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ActionDZ", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ActionDZ;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ActionDZ", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ActionDZ = value;
            }
        }

        /// <summary>
        /// The path strings here (ZIPFile, Destination) and ItemList reach the control exactly as
        /// given.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ZIPFile {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZIPFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZIPFile;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZIPFile", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZIPFile = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ItemList {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ItemList", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ItemList;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ItemList", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ItemList = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Destination {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Destination", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Destination;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Destination", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Destination = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool OverWriteFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OverWriteFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OverWriteFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OverWriteFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OverWriteFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool NoDirectoryNamesFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NoDirectoryNamesFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NoDirectoryNamesFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NoDirectoryNamesFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NoDirectoryNamesFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DecryptFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DecryptFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DecryptFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DecryptFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DecryptFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DecryptCode {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DecryptCode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DecryptCode;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DecryptCode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DecryptCode = value;
            }
        }

        /// <summary>
        /// Unlike a typical error property, ErrorCode can also be set, and the new value goes
        /// straight to the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ErrorCode {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ErrorCode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ErrorCode;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ErrorCode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ErrorCode = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool MajorStatusFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MajorStatusFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MajorStatusFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MajorStatusFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MajorStatusFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool MinorStatusFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MinorStatusFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MinorStatusFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MinorStatusFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MinorStatusFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool MessageCallbackFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MessageCallbackFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MessageCallbackFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MessageCallbackFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MessageCallbackFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool RenameCallbackFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RenameCallbackFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RenameCallbackFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RenameCallbackFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RenameCallbackFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool QuietFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("QuietFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.QuietFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("QuietFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.QuietFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AllQuiet {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AllQuiet", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AllQuiet;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AllQuiet", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AllQuiet = value;
            }
        }

        /// <summary>
        /// These events fire only through the RaiseOn methods below. Handlers added before the
        /// control is created stay on the same delegate fields.
        /// </summary>
        public event _duzactxEvents_UnZipMemToMemCallbackEventHandler UnZipMemToMemCallback;

        public event _duzactxEvents_UnZipRenameCallbackEventHandler UnZipRenameCallback;

        public event _duzactxEvents_UnZipMessageCallbackEventHandler UnZipMessageCallback;

        public event _duzactxEvents_UnZipMinorStatusEventHandler UnZipMinorStatus;

        /// <summary>
        /// UnZipMajorStatus is the class's DefaultEvent, so double-clicking the control in the
        /// designer wires a handler to it.
        /// </summary>
        public event _duzactxEvents_UnZipMajorStatusEventHandler UnZipMajorStatus;

        /// <summary>
        /// About - Prompts the user with information about this control.
        /// </summary>
        public virtual void About() {
            // About is also the about-box delegate, so asking for the about box before the control
            // exists throws here, with MethodInvoke as the kind.
            if ((ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("About", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.About();
        }
        
        /// <summary>
        ///Create and connect the sink
        /// </summary>
        protected override void CreateSink() {
            #pragma warning disable 0168
            // Any exception while building the sink or connecting it is caught and dropped. The
            // control still comes up, but then none of its events reaches the handlers.
            try {
                // The multicaster must exist before the cookie, because the cookie advises it as
                // the sink.
                this.eventMulticaster = new AxduzactxctrlEventMulticaster(this);
                // ConnectionPointCookie finds the connection point for _duzactxEvents on ocx and
                // advises the multicaster there.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(DUZACTXLib._duzactxEvents));
            }
            catch (System.Exception ex) {
            }
            #pragma warning restore 0168
        }
        
        /// <summary>
        ///Detach and release the sink
        /// </summary>
        protected override void DetachSink() {
            #pragma warning disable 0168
            try {
                // Disconnect ends the advise made in CreateSink. If no cookie was made, the
                // exception this raises is caught like any other.
                this.cookie.Disconnect();
            }
            catch (System.Exception ex) {
            }
            #pragma warning restore 0168
        }
        
        /// <summary>
        ///Called when the control interfaces particular to the underlying ActiveX control
        ///has been obtained.
        /// </summary>
        protected override void AttachInterfaces() {
            #pragma warning disable 0168
            try {
                // GetOcx returns the created control object, and the cast asks it for
                // Iduzactxctrl. If that fails, ocx stays null, and every member except Enabled
                // throws when it is used.
                this.ocx = ((DUZACTXLib.Iduzactxctrl)(this.GetOcx()));
            }
            catch (System.Exception ex) {
            }
            #pragma warning restore 0168
        }

        internal void RaiseOnUnZipMemToMemCallback(object sender, _duzactxEvents_UnZipMemToMemCallbackEvent e) {
            // Each RaiseOn method passes the sender and event arguments through unchanged, and
            // does nothing when no handler is subscribed.
            if (this.UnZipMemToMemCallback != null) this.UnZipMemToMemCallback(sender, e);
        }

        internal void RaiseOnUnZipRenameCallback(object sender, _duzactxEvents_UnZipRenameCallbackEvent e) {
            if (this.UnZipRenameCallback != null) this.UnZipRenameCallback(sender, e);
        }

        internal void RaiseOnUnZipMessageCallback(object sender, _duzactxEvents_UnZipMessageCallbackEvent e) {
            if (this.UnZipMessageCallback != null) this.UnZipMessageCallback(sender, e);
        }

        internal void RaiseOnUnZipMinorStatus(object sender, _duzactxEvents_UnZipMinorStatusEvent e) {
            if (this.UnZipMinorStatus != null) this.UnZipMinorStatus(sender, e);
        }

        internal void RaiseOnUnZipMajorStatus(object sender, _duzactxEvents_UnZipMajorStatusEvent e) {
            if (this.UnZipMajorStatus != null) this.UnZipMajorStatus(sender, e);
        }
    }
}
