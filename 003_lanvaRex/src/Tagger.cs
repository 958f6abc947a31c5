/*
 * Declares the main window as a Windows Forms form that holds references to many standard WinForms
 * controls and DevComponents DotNetBar and AdvTree controls, plus a few plain state fields. The
 * constructor first attaches the form's own key, load and closing events to handler methods and
 * then calls InitializeComponent, which builds the controls these fields refer to. Each control
 * field carries an AccessedThroughProperty attribute naming the property through which it is meant
 * to be reached. Dispose releases the components container, if one exists, and always passes on to
 * the base form's disposal.
 */
namespace lanvaRex
{
    using DevComponents.AdvTree;
    using DevComponents.DotNetBar;
    using DevComponents.DotNetBar.Controls;
    using DevComponents.DotNetBar.Ribbon;
    using Talroren.AmazonECSNet;
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;

    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    public partial class Tagger : Form
    {
        // Fields
        [AccessedThroughProperty("lblFileProperties")]
        private System.Windows.Forms.Label _lblFileProperties;
        /// <summary>
        /// The context menu and its two items are three separate references. Click handling is
        /// attached to the item fields, not to the menu, so renaming or replacing an item here
        /// means rewiring its handler as well.
        /// </summary>
        [AccessedThroughProperty("mnuSelect")]
        private ContextMenuStrip _mnuSelect;
        [AccessedThroughProperty("contextSelectAll")]
        private ToolStripMenuItem _contextSelectAll;
        [AccessedThroughProperty("contextSelectNone")]
        private ToolStripMenuItem _contextSelectNone;
        [AccessedThroughProperty("picView")]
        private ListView _picView;
        /// <summary>
        /// ColumnHeader is written fully qualified because System.Windows.Forms and
        /// DevComponents.AdvTree are both imported above and both declare a type of that name. The
        /// bare name would be ambiguous and would not compile; the same applies to every
        /// ColumnHeader field below.
        /// </summary>
        [AccessedThroughProperty("ColumnHeader1")]
        private System.Windows.Forms.ColumnHeader _ColumnHeader1;
        [AccessedThroughProperty("tmpPic")]
        private PictureBox _tmpPic;
        /// <summary>
        /// The two ImageList fields are kept apart. Images in an ImageList are looked up by index
        /// or key, so any control that draws from one of them has to be given the matching list, or
        /// its indexes will point at the wrong pictures.
        /// </summary>
        [AccessedThroughProperty("picList")]
        private ImageList _picList;
        [AccessedThroughProperty("imgDir")]
        private ImageList _imgDir;
        /// <summary>
        /// btnLastFM is a plain System.Windows.Forms.Button, while the other push buttons in this
        /// class are DotNetBar ButtonX controls. Code that treats the buttons alike has to allow
        /// for both types.
        /// </summary>
        [AccessedThroughProperty("btnLastFM")]
        private System.Windows.Forms.Button _btnLastFM;
        [AccessedThroughProperty("txtArtistInfo")]
        private RichTextBox _txtArtistInfo;
        /// <summary>
        /// TabControl is qualified with the DotNetBar namespace because System.Windows.Forms, also
        /// imported, declares its own TabControl. The tab panels and TabItem fields around it are
        /// DotNetBar types and only work inside a DotNetBar TabControl.
        /// </summary>
        [AccessedThroughProperty("TabControl1")]
        private DevComponents.DotNetBar.TabControl _TabControl1;
        [AccessedThroughProperty("TabControlPanel1")]
        private TabControlPanel _TabControlPanel1;
        [AccessedThroughProperty("SplitContainer5")]
        private SplitContainer _SplitContainer5;
        [AccessedThroughProperty("TabItem1")]
        private TabItem _TabItem1;
        [AccessedThroughProperty("TabControlPanel2")]
        private TabControlPanel _TabControlPanel2;
        [AccessedThroughProperty("RibbonClientPanel1")]
        private RibbonClientPanel _RibbonClientPanel1;
        [AccessedThroughProperty("TabItem2")]
        private TabItem _TabItem2;
        [AccessedThroughProperty("SplitContainer6")]
        private SplitContainer _SplitContainer6;
        [AccessedThroughProperty("Bar1")]
        private Bar _Bar1;
        [AccessedThroughProperty("TabControl2")]
        private DevComponents.DotNetBar.TabControl _TabControl2;
        [AccessedThroughProperty("TabControlPanel5")]
        private TabControlPanel _TabControlPanel5;
        [AccessedThroughProperty("TableLayoutPanel1")]
        private TableLayoutPanel _TableLayoutPanel1;
        [AccessedThroughProperty("TableLayoutPanel4")]
        private TableLayoutPanel _TableLayoutPanel4;
        [AccessedThroughProperty("PictureBox2")]
        private PictureBox _PictureBox2;
        [AccessedThroughProperty("btnLyricsSearch")]
        private ButtonX _btnLyricsSearch;
        [AccessedThroughProperty("btnLyricsTranslate")]
        private ButtonX _btnLyricsTranslate;
        [AccessedThroughProperty("btnLyricsSave")]
        private ButtonX _btnLyricsSave;
        [AccessedThroughProperty("btnLyricsAll")]
        private ButtonX _btnLyricsAll;
        [AccessedThroughProperty("txtLyrics")]
        private RichTextBox _txtLyrics;
        [AccessedThroughProperty("TabItem5")]
        private TabItem _TabItem5;
        [AccessedThroughProperty("TabControlPanel3")]
        private TabControlPanel _TabControlPanel3;
        [AccessedThroughProperty("TabItem3")]
        private TabItem _TabItem3;
        [AccessedThroughProperty("TabControlPanel4")]
        private TabControlPanel _TabControlPanel4;
        [AccessedThroughProperty("TabItem4")]
        private TabItem _TabItem4;
        [AccessedThroughProperty("TableLayoutPanel2")]
        private TableLayoutPanel _TableLayoutPanel2;
        [AccessedThroughProperty("picLyricsWiki")]
        private PictureBox _picLyricsWiki;
        [AccessedThroughProperty("ButtonX1")]
        private ButtonX _ButtonX1;
        [AccessedThroughProperty("ButtonX2")]
        private ButtonX _ButtonX2;
        [AccessedThroughProperty("ButtonX3")]
        private ButtonX _ButtonX3;
        [AccessedThroughProperty("ButtonX4")]
        private ButtonX _ButtonX4;
        [AccessedThroughProperty("TableLayoutPanel3")]
        private TableLayoutPanel _TableLayoutPanel3;
        [AccessedThroughProperty("PictureBox1")]
        private PictureBox _PictureBox1;
        [AccessedThroughProperty("ButtonX5")]
        private ButtonX _ButtonX5;
        [AccessedThroughProperty("ButtonX6")]
        private ButtonX _ButtonX6;
        [AccessedThroughProperty("ButtonX7")]
        private ButtonX _ButtonX7;
        [AccessedThroughProperty("ButtonX8")]
        private ButtonX _ButtonX8;
        /// <summary>
        /// ButtonItem fields are DotNetBar items hosted inside a container such as the Bar above,
        /// not Control objects. They do not appear in the form's Controls collection, so code that
        /// walks Controls will not find them.
        /// </summary>
        [AccessedThroughProperty("btnSave")]
        private ButtonItem _btnSave;
        [AccessedThroughProperty("btnRefresh")]
        private ButtonItem _btnRefresh;
        [AccessedThroughProperty("btnCopy")]
        private ButtonItem _btnCopy;
        [AccessedThroughProperty("btnPaste")]
        private ButtonItem _btnPaste;
        [AccessedThroughProperty("btnSelectAll")]
        private ButtonItem _btnSelectAll;
        [AccessedThroughProperty("btnSelectNone")]
        private ButtonItem _btnSelectNone;
        [AccessedThroughProperty("btnCoverSearch")]
        private ButtonItem _btnCoverSearch;
        [AccessedThroughProperty("btnCoverAdd")]
        private ButtonItem _btnCoverAdd;
        [AccessedThroughProperty("btnCoverEdit")]
        private ButtonItem _btnCoverEdit;
        [AccessedThroughProperty("btnCoverSave")]
        private ButtonItem _btnCoverSave;
        [AccessedThroughProperty("GroupPanel1")]
        private global::DevComponents.DotNetBar.Controls.GroupPanel _GroupPanel1;
        [AccessedThroughProperty("chkLoadNAS")]
        private CheckBoxX _chkLoadNAS;
        [AccessedThroughProperty("chkLoadCD")]
        private CheckBoxX _chkLoadCD;
        [AccessedThroughProperty("btnSaveSettings")]
        private ButtonX _btnSaveSettings;
        [AccessedThroughProperty("GroupPanel4")]
        private global::DevComponents.DotNetBar.Controls.GroupPanel _GroupPanel4;
        [AccessedThroughProperty("chkDeleteAfter")]
        private CheckBoxX _chkDeleteAfter;
        [AccessedThroughProperty("GroupPanel3")]
        private global::DevComponents.DotNetBar.Controls.GroupPanel _GroupPanel3;
        /// <summary>
        /// WinForms radio buttons clear one another only when they share the same parent container.
        /// Whether the optWS buttons and the optCover buttons form two separate exclusive groups
        /// depends on the GroupPanel that InitializeComponent places each one in.
        /// </summary>
        [AccessedThroughProperty("optWS6")]
        private RadioButton _optWS6;
        [AccessedThroughProperty("optWS5")]
        private RadioButton _optWS5;
        [AccessedThroughProperty("optWS4")]
        private RadioButton _optWS4;
        [AccessedThroughProperty("optWS3")]
        private RadioButton _optWS3;
        [AccessedThroughProperty("optWS2")]
        private RadioButton _optWS2;
        [AccessedThroughProperty("optWS1")]
        private RadioButton _optWS1;
        [AccessedThroughProperty("GroupPanel2")]
        private global::DevComponents.DotNetBar.Controls.GroupPanel _GroupPanel2;
        [AccessedThroughProperty("optCover4")]
        private RadioButton _optCover4;
        [AccessedThroughProperty("optCover3")]
        private RadioButton _optCover3;
        [AccessedThroughProperty("optCover2")]
        private RadioButton _optCover2;
        [AccessedThroughProperty("optCover1")]
        private RadioButton _optCover1;
        [AccessedThroughProperty("SplitContainer7")]
        private SplitContainer _SplitContainer7;
        [AccessedThroughProperty("TableLayoutPanel5")]
        private TableLayoutPanel _TableLayoutPanel5;
        [AccessedThroughProperty("SplitContainer8")]
        private SplitContainer _SplitContainer8;
        [AccessedThroughProperty("TableLayoutPanel6")]
        private TableLayoutPanel _TableLayoutPanel6;
        [AccessedThroughProperty("LabelX1")]
        private DevComponents.DotNetBar.LabelX _LabelX1;
        [AccessedThroughProperty("LabelX2")]
        private DevComponents.DotNetBar.LabelX _LabelX2;
        [AccessedThroughProperty("txtPicDesc")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtPicDesc;
        /// <summary>
        /// txtPicDesc and txtMimeType are single TextBoxX fields, and cmbPicType is a ComboBoxEx.
        /// Code that reads the selection from the combo must use its selected item or index, not a
        /// free-text value.
        /// </summary>
        [AccessedThroughProperty("txtMimeType")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtMimeType;
        [AccessedThroughProperty("TableLayoutPanel7")]
        private TableLayoutPanel _TableLayoutPanel7;
        [AccessedThroughProperty("LabelX3")]
        private DevComponents.DotNetBar.LabelX _LabelX3;
        [AccessedThroughProperty("cmbPicType")]
        private global::DevComponents.DotNetBar.Controls.ComboBoxEx _cmbPicType;
        [AccessedThroughProperty("SplitContainer9")]
        private SplitContainer _SplitContainer9;
        [AccessedThroughProperty("TableLayoutPanel8")]
        private TableLayoutPanel _TableLayoutPanel8;
        [AccessedThroughProperty("LabelX4")]
        private DevComponents.DotNetBar.LabelX _LabelX4;
        [AccessedThroughProperty("LabelX5")]
        private DevComponents.DotNetBar.LabelX _LabelX5;
        [AccessedThroughProperty("LabelX6")]
        private DevComponents.DotNetBar.LabelX _LabelX6;
        [AccessedThroughProperty("LabelX7")]
        private DevComponents.DotNetBar.LabelX _LabelX7;
        [AccessedThroughProperty("LabelX8")]
        private DevComponents.DotNetBar.LabelX _LabelX8;
        [AccessedThroughProperty("LabelX9")]
        private DevComponents.DotNetBar.LabelX _LabelX9;
        [AccessedThroughProperty("LabelX10")]
        private DevComponents.DotNetBar.LabelX _LabelX10;
        [AccessedThroughProperty("TableLayoutPanel9")]
        private TableLayoutPanel _TableLayoutPanel9;
        [AccessedThroughProperty("LabelX11")]
        private DevComponents.DotNetBar.LabelX _LabelX11;
        [AccessedThroughProperty("txtTrack")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtTrack;
        [AccessedThroughProperty("txtTracks")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtTracks;
        [AccessedThroughProperty("txtTagTitle")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtTagTitle;
        [AccessedThroughProperty("txtArtist")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtArtist;
        [AccessedThroughProperty("txtAlbum")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtAlbum;
        [AccessedThroughProperty("txtYear")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtYear;
        /// <summary>
        /// Despite its prefix, txtGenre is a ComboBoxEx, not a text box. Its value is read through
        /// Text or the selected item, and its list items come from whatever fills the combo.
        /// </summary>
        [AccessedThroughProperty("txtGenre")]
        private global::DevComponents.DotNetBar.Controls.ComboBoxEx _txtGenre;
        [AccessedThroughProperty("txtComment")]
        private global::DevComponents.DotNetBar.Controls.TextBoxX _txtComment;
        [AccessedThroughProperty("Button1")]
        private ButtonX _Button1;
        [AccessedThroughProperty("Button2")]
        private ButtonX _Button2;
        [AccessedThroughProperty("Button6")]
        private ButtonX _Button6;
        [AccessedThroughProperty("Button3")]
        private ButtonX _Button3;
        [AccessedThroughProperty("Button4")]
        private ButtonX _Button4;
        [AccessedThroughProperty("Button7")]
        private ButtonX _Button7;
        [AccessedThroughProperty("TableLayoutPanel10")]
        private TableLayoutPanel _TableLayoutPanel10;
        /// <summary>
        /// Button5 sits beside the TableLayoutPanel fields and, like Button1 to Button7, is a
        /// ButtonX. The numbers in the field names are not in declaration order.
        /// </summary>
        [AccessedThroughProperty("Button5")]
        private ButtonX _Button5;
        [AccessedThroughProperty("TableLayoutPanel11")]
        private TableLayoutPanel _TableLayoutPanel11;
        [AccessedThroughProperty("btnTrackAssist")]
        private ButtonItem _btnTrackAssist;
        [AccessedThroughProperty("btnTagScrobbler")]
        private ButtonItem _btnTagScrobbler;
        [AccessedThroughProperty("TableLayoutPanel12")]
        private TableLayoutPanel _TableLayoutPanel12;
        [AccessedThroughProperty("picTag")]
        private PictureBox _picTag;
        [AccessedThroughProperty("TableLayoutPanel13")]
        private TableLayoutPanel _TableLayoutPanel13;
        [AccessedThroughProperty("imgPreview")]
        private PictureBox _imgPreview;
        [AccessedThroughProperty("SplitContainer1")]
        private SplitContainer _SplitContainer1;
        /// <summary>
        /// sysTree and treeFile are separate AdvTree controls. Each has its own column headers,
        /// NodeConnector and ElementStyle, so a style or connector change made for one tree does
        /// not carry over to the other.
        /// </summary>
        [AccessedThroughProperty("sysTree")]
        private DevComponents.AdvTree.AdvTree _sysTree;
        [AccessedThroughProperty("colName")]
        private DevComponents.AdvTree.ColumnHeader _colName;
        [AccessedThroughProperty("colType")]
        private DevComponents.AdvTree.ColumnHeader _colType;
        [AccessedThroughProperty("colSize")]
        private DevComponents.AdvTree.ColumnHeader _colSize;
        [AccessedThroughProperty("NodeConnector1")]
        private DevComponents.AdvTree.NodeConnector _NodeConnector1;
        [AccessedThroughProperty("ElementStyle1")]
        private DevComponents.DotNetBar.ElementStyle _ElementStyle1;
        [AccessedThroughProperty("treeFile")]
        private DevComponents.AdvTree.AdvTree _treeFile;
        [AccessedThroughProperty("columnFile")]
        private DevComponents.AdvTree.ColumnHeader _columnFile;
        [AccessedThroughProperty("NodeConnector2")]
        private DevComponents.AdvTree.NodeConnector _NodeConnector2;
        [AccessedThroughProperty("ElementStyle2")]
        private DevComponents.DotNetBar.ElementStyle _ElementStyle2;
        [AccessedThroughProperty("columnSize")]
        private DevComponents.AdvTree.ColumnHeader _columnSize;
        [AccessedThroughProperty("ElementStyle3")]
        private DevComponents.DotNetBar.ElementStyle _ElementStyle3;
        /// <summary>
        /// CopyTag is not a designer control and carries no AccessedThroughProperty attribute. It
        /// keeps its type's default value until some code assigns it.
        /// </summary>
        private copyT CopyTag;
        /// <summary>
        /// The components container can stay null when the designer adds no components that need
        /// it. Dispose checks for that case before using it.
        /// </summary>
        private IContainer components;
        /// <summary>
        /// A private const, so every use in this class is replaced by the literal 2 when compiled.
        /// Changing it needs a rebuild, and it cannot be altered at run time.
        /// </summary>
        private const int MaxLevel = 2;
        /// <summary>
        /// Unlike the designer fields above, this style field has no AccessedThroughProperty
        /// attribute. It is reached directly and keeps its default value until code assigns it.
        /// </summary>
        private DevComponents.DotNetBar.ElementStyle _RightAlignFileSizeStyle;

        // Methods
        [DebuggerNonUserCode]
        public Tagger()
        {
            // The handlers are attached before InitializeComponent, which is harmless because Load
            // and FormClosing fire only once the form is shown or closing, after the controls
            // exist. The form gets KeyDown and KeyPress for keys typed into child controls only
            // when its KeyPreview property is set.
            base.KeyDown += new KeyEventHandler(this.Tagger_KeyDown);
            base.KeyPress += new KeyPressEventHandler(this.Tagger_KeyPress);
            base.Load += new EventHandler(this.Tagger_Load);
            base.FormClosing += new FormClosingEventHandler(this.Tagger_FormClosing);
            // InitializeComponent has to finish before any code reads the control fields, since
            // they are only assigned there.
            this.InitializeComponent();
        }

        /// <summary>
        /// Dispose is called with disposing true by an explicit Dispose or Close, and with false
        /// from the finalizer. Only the true case may touch other managed objects such as the
        /// components container.
        /// </summary>
        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            // The try/finally makes sure the base form is disposed even if disposing the
            // components container throws.
            try
            {
                // Both conditions are needed. On the finalizer path, disposing is false and the
                // container must not be touched, and when the designer created no container the
                // field is null.
                if (disposing && (this.components != null))
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                // base.Dispose releases the form's window handle and its child controls. Leaving
                // it out would leak those resources even though the container was disposed.
                base.Dispose(disposing);
            }
        }
    }
}
