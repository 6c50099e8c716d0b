namespace AxDZACTXLib {
    using System;
    using System.Runtime.InteropServices;
    using System.ComponentModel;
    using System.Windows.Forms;


    /// <summary>
    /// Windows Forms host for the ZIP ActiveX control
    /// </summary>
    [ClsidAttribute("{0e9d0e4f-7ab8-11d1-9400-00a0248f2ef0}")]
    [DefaultEventAttribute("ZipMajorStatus")]
    [DesignTimeVisibleAttribute(true)]
    public class Axdzactxctrl : AxHost {
        
        private DZACTXLib.Idzactxctrl ocx;

        private AxdzactxctrlEventMulticaster eventMulticaster;
        
        private AxHost.ConnectionPointCookie cookie;
        

        /// <summary>
        ///Initializes a new instance of the <see cref='Axdzactxctrl'/> class.
        /// </summary>
        public Axdzactxctrl() : 
                base("0e9d0e4f-7ab8-11d1-9400-00a0248f2ef0") {
            SetAboutBoxDelegate(new AboutBoxDelegate(About));
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-500)]
        public virtual bool AutoSize {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoSize;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoSize = value;
            }
        }
        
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
                base.Enabled = value;
                if ((ocx != null)) {
                    this.ocx.Enabled = value;
                }
            }
        }
        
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
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(40)]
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
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(19)]
        public virtual bool AddCommentFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AddCommentFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddCommentFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AddCommentFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddCommentFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(21)]
        public virtual bool AfterDateFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AfterDateFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AfterDateFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AfterDateFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AfterDateFlag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(0x3)]
        public virtual bool BackgroundProcessFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundProcessFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BackgroundProcessFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundProcessFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BackgroundProcessFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(20)]
        public virtual string Comment {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Comment", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Comment;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Comment", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Comment = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(8)]
        public virtual short CompressionFactor {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CompressionFactor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CompressionFactor;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CompressionFactor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CompressionFactor = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(18)]
        public virtual bool ConvertLFtoCRLFFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ConvertLFtoCRLFFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConvertLFtoCRLFFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ConvertLFtoCRLFFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ConvertLFtoCRLFFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(22)]
        public virtual string Date {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Date", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Date;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Date", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Date = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(15)]
        public virtual bool DeleteOriginalFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DeleteOriginalFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DeleteOriginalFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DeleteOriginalFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DeleteOriginalFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(33)]
        public virtual bool DiagnosticFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DiagnosticFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DiagnosticFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DiagnosticFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DiagnosticFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(30)]
        public virtual bool DontCompressTheseSuffixesFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DontCompressTheseSuffixesFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DontCompressTheseSuffixesFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DontCompressTheseSuffixesFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DontCompressTheseSuffixesFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(6)]
        public virtual bool DosifyFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DosifyFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DosifyFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DosifyFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DosifyFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(35)]
        public virtual string EncryptCode {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EncryptCode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EncryptCode;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EncryptCode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EncryptCode = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(34)]
        public virtual bool EncryptFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EncryptFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EncryptFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EncryptFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EncryptFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(39)]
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
        [DispId(27)]
        public virtual string ExcludeFollowing {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExcludeFollowing", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ExcludeFollowing;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExcludeFollowing", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ExcludeFollowing = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(26)]
        public virtual bool ExcludeFollowingFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExcludeFollowingFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ExcludeFollowingFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExcludeFollowingFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ExcludeFollowingFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(42)]
        public virtual string ExtProgTitle {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExtProgTitle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ExtProgTitle;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExtProgTitle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ExtProgTitle = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(12)]
        public virtual bool FixFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FixFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FixFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FixFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FixFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(13)]
        public virtual bool FixHarderFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FixHarderFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FixHarderFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FixHarderFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FixHarderFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(16)]
        public virtual bool GrowExistingFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("GrowExistingFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GrowExistingFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("GrowExistingFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GrowExistingFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(25)]
        public virtual string IncludeFollowing {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeFollowing", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IncludeFollowing;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeFollowing", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IncludeFollowing = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(24)]
        public virtual bool IncludeOnlyFollowingFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeOnlyFollowingFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IncludeOnlyFollowingFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeOnlyFollowingFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IncludeOnlyFollowingFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(29)]
        public virtual bool IncludeSysandHiddenFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeSysandHiddenFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IncludeSysandHiddenFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeSysandHiddenFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IncludeSysandHiddenFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(14)]
        public virtual bool IncludeVolumeFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeVolumeFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IncludeVolumeFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IncludeVolumeFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IncludeVolumeFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(0x2)]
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
        [DispId(4)]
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
        [DispId(36)]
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
        [DispId(5)]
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
        [DispId(37)]
        public virtual int MultiVolumeControl {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MultiVolumeControl", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MultiVolumeControl;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MultiVolumeControl", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MultiVolumeControl = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(28)]
        public virtual bool NoDirectoryEntriesFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NoDirectoryEntriesFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NoDirectoryEntriesFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NoDirectoryEntriesFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NoDirectoryEntriesFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(17)]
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
        [DispId(23)]
        public virtual bool OldAsLatestFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OldAsLatestFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OldAsLatestFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OldAsLatestFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OldAsLatestFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(10)]
        public virtual bool PathForTempFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PathForTempFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PathForTempFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PathForTempFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PathForTempFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(9)]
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
        [DispId(7)]
        public virtual bool RecurseFlag {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RecurseFlag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecurseFlag;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RecurseFlag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecurseFlag = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(32)]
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
        [DispId(31)]
        public virtual string StoreSuffixes {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("StoreSuffixes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.StoreSuffixes;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("StoreSuffixes", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.StoreSuffixes = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(11)]
        public virtual string TempPath {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TempPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TempPath;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TempPath", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TempPath = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(0x1)]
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
        [DispId(44)]
        public virtual string ZIPString {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZIPString", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZIPString;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZIPString", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZIPString = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(38)]
        public virtual int ZipSubOptions {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZipSubOptions", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZipSubOptions;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZipSubOptions", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZipSubOptions = value;
            }
        }
        
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(41)]
        public virtual int MemoryBlockSize {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MemoryBlockSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MemoryBlockSize;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MemoryBlockSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MemoryBlockSize = value;
            }
        }
        
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(43)]
        public virtual object MemoryBlock {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MemoryBlock", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MemoryBlock;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MemoryBlock", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MemoryBlock = value;
            }
        }
        
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(45)]
        public virtual int WaitSeconds {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("WaitSeconds", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WaitSeconds;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("WaitSeconds", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.WaitSeconds = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(46)]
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
        
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(47)]
        public virtual bool UseEncodedBinary {
            get {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UseEncodedBinary", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseEncodedBinary;
            }
            set {
                if ((ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UseEncodedBinary", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UseEncodedBinary = value;
            }
        }

        public event _dzactxEvents_ZipMemToMemCallbackEventHandler ZipMemToMemCallback;

        public event _dzactxEvents_ZipRenameCallbackEventHandler ZipRenameCallback;

        public event _dzactxEvents_ZipMessageCallbackEventHandler ZipMessageCallback;

        public event _dzactxEvents_ZipMinorStatusEventHandler ZipMinorStatus;

        public event _dzactxEvents_ZipMajorStatusEventHandler ZipMajorStatus;

        /// <summary>
        /// About - Prompts the user with information about this control.
        /// </summary>
        public virtual void About() {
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
            try {
                this.eventMulticaster = new AxdzactxctrlEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(DZACTXLib._dzactxEvents));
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
                this.ocx = ((DZACTXLib.Idzactxctrl)(this.GetOcx()));
            }
            catch (System.Exception ex) {
            }
            #pragma warning restore 0168
        }

        internal void RaiseOnZipMemToMemCallback(object sender, _dzactxEvents_ZipMemToMemCallbackEvent e) {
            if (this.ZipMemToMemCallback != null) this.ZipMemToMemCallback(sender, e);
        }

        internal void RaiseOnZipRenameCallback(object sender, _dzactxEvents_ZipRenameCallbackEvent e) {
            if (this.ZipRenameCallback != null) this.ZipRenameCallback(sender, e);
        }

        internal void RaiseOnZipMessageCallback(object sender, _dzactxEvents_ZipMessageCallbackEvent e) {
            if (this.ZipMessageCallback != null) this.ZipMessageCallback(sender, e);
        }

        internal void RaiseOnZipMinorStatus(object sender, _dzactxEvents_ZipMinorStatusEvent e) {
            if (this.ZipMinorStatus != null) this.ZipMinorStatus(sender, e);
        }

        internal void RaiseOnZipMajorStatus(object sender, _dzactxEvents_ZipMajorStatusEvent e) {
            if (this.ZipMajorStatus != null) this.ZipMajorStatus(sender, e);
        }
    }
}
