namespace lanvaRex
{
    using DevComponents.AdvTree;
    using DevComponents.DotNetBar;
    using DevComponents.DotNetBar.Controls;
    using DevComponents.DotNetBar.Ribbon;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;

    public partial class Tagger
    {
        /// <summary>
        /// Creates every control that Tagger declares, through the property that its
        /// AccessedThroughProperty attribute names, and lays them out.
        /// </summary>
        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.lblFileProperties = new System.Windows.Forms.Label();
            this.mnuSelect = new ContextMenuStrip(this.components);
            this.contextSelectAll = new ToolStripMenuItem();
            this.contextSelectNone = new ToolStripMenuItem();
            this.picView = new ListView();
            this.ColumnHeader1 = new System.Windows.Forms.ColumnHeader();
            this.tmpPic = new PictureBox();
            this.picList = new ImageList(this.components);
            this.imgDir = new ImageList(this.components);
            this.btnLastFM = new System.Windows.Forms.Button();
            this.txtArtistInfo = new RichTextBox();
            this.TabControl1 = new DevComponents.DotNetBar.TabControl();
            this.TabControlPanel1 = new TabControlPanel();
            this.SplitContainer5 = new SplitContainer();
            this.TabItem1 = new TabItem(this.components);
            this.TabControlPanel2 = new TabControlPanel();
            this.RibbonClientPanel1 = new RibbonClientPanel();
            this.TabItem2 = new TabItem(this.components);
            this.SplitContainer6 = new SplitContainer();
            this.Bar1 = new Bar();
            this.TabControl2 = new DevComponents.DotNetBar.TabControl();
            this.TabControlPanel5 = new TabControlPanel();
            this.TableLayoutPanel1 = new TableLayoutPanel();
            this.TableLayoutPanel4 = new TableLayoutPanel();
            this.PictureBox2 = new PictureBox();
            this.btnLyricsSearch = new ButtonX();
            this.btnLyricsTranslate = new ButtonX();
            this.btnLyricsSave = new ButtonX();
            this.btnLyricsAll = new ButtonX();
            this.txtLyrics = new RichTextBox();
            this.TabItem5 = new TabItem(this.components);
            this.TabControlPanel3 = new TabControlPanel();
            this.TabItem3 = new TabItem(this.components);
            this.TabControlPanel4 = new TabControlPanel();
            this.TabItem4 = new TabItem(this.components);
            this.TableLayoutPanel2 = new TableLayoutPanel();
            this.picLyricsWiki = new PictureBox();
            this.ButtonX1 = new ButtonX();
            this.ButtonX2 = new ButtonX();
            this.ButtonX3 = new ButtonX();
            this.ButtonX4 = new ButtonX();
            this.TableLayoutPanel3 = new TableLayoutPanel();
            this.PictureBox1 = new PictureBox();
            this.ButtonX5 = new ButtonX();
            this.ButtonX6 = new ButtonX();
            this.ButtonX7 = new ButtonX();
            this.ButtonX8 = new ButtonX();
            this.btnSave = new ButtonItem();
            this.btnRefresh = new ButtonItem();
            this.btnCopy = new ButtonItem();
            this.btnPaste = new ButtonItem();
            this.btnSelectAll = new ButtonItem();
            this.btnSelectNone = new ButtonItem();
            this.btnCoverSearch = new ButtonItem();
            this.btnCoverAdd = new ButtonItem();
            this.btnCoverEdit = new ButtonItem();
            this.btnCoverSave = new ButtonItem();
            this.GroupPanel1 = new global::DevComponents.DotNetBar.Controls.GroupPanel();
            this.chkLoadNAS = new CheckBoxX();
            this.chkLoadCD = new CheckBoxX();
            this.btnSaveSettings = new ButtonX();
            this.GroupPanel4 = new global::DevComponents.DotNetBar.Controls.GroupPanel();
            this.chkDeleteAfter = new CheckBoxX();
            this.GroupPanel3 = new global::DevComponents.DotNetBar.Controls.GroupPanel();
            this.optWS6 = new RadioButton();
            this.optWS5 = new RadioButton();
            this.optWS4 = new RadioButton();
            this.optWS3 = new RadioButton();
            this.optWS2 = new RadioButton();
            this.optWS1 = new RadioButton();
            this.GroupPanel2 = new global::DevComponents.DotNetBar.Controls.GroupPanel();
            this.optCover4 = new RadioButton();
            this.optCover3 = new RadioButton();
            this.optCover2 = new RadioButton();
            this.optCover1 = new RadioButton();
            this.SplitContainer7 = new SplitContainer();
            this.TableLayoutPanel5 = new TableLayoutPanel();
            this.SplitContainer8 = new SplitContainer();
            this.TableLayoutPanel6 = new TableLayoutPanel();
            this.LabelX1 = new DevComponents.DotNetBar.LabelX();
            this.LabelX2 = new DevComponents.DotNetBar.LabelX();
            this.txtPicDesc = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.txtMimeType = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.TableLayoutPanel7 = new TableLayoutPanel();
            this.LabelX3 = new DevComponents.DotNetBar.LabelX();
            this.cmbPicType = new global::DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.SplitContainer9 = new SplitContainer();
            this.TableLayoutPanel8 = new TableLayoutPanel();
            this.LabelX4 = new DevComponents.DotNetBar.LabelX();
            this.LabelX5 = new DevComponents.DotNetBar.LabelX();
            this.LabelX6 = new DevComponents.DotNetBar.LabelX();
            this.LabelX7 = new DevComponents.DotNetBar.LabelX();
            this.LabelX8 = new DevComponents.DotNetBar.LabelX();
            this.LabelX9 = new DevComponents.DotNetBar.LabelX();
            this.LabelX10 = new DevComponents.DotNetBar.LabelX();
            this.TableLayoutPanel9 = new TableLayoutPanel();
            this.LabelX11 = new DevComponents.DotNetBar.LabelX();
            this.txtTrack = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.txtTracks = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.txtTagTitle = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.txtArtist = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.txtAlbum = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.txtYear = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.txtGenre = new global::DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.txtComment = new global::DevComponents.DotNetBar.Controls.TextBoxX();
            this.Button1 = new ButtonX();
            this.Button2 = new ButtonX();
            this.Button6 = new ButtonX();
            this.Button3 = new ButtonX();
            this.Button4 = new ButtonX();
            this.Button7 = new ButtonX();
            this.TableLayoutPanel10 = new TableLayoutPanel();
            this.Button5 = new ButtonX();
            this.TableLayoutPanel11 = new TableLayoutPanel();
            this.btnTrackAssist = new ButtonItem();
            this.btnTagScrobbler = new ButtonItem();
            this.TableLayoutPanel12 = new TableLayoutPanel();
            this.picTag = new PictureBox();
            this.TableLayoutPanel13 = new TableLayoutPanel();
            this.imgPreview = new PictureBox();
            this.SplitContainer1 = new SplitContainer();
            this.sysTree = new DevComponents.AdvTree.AdvTree();
            this.colName = new DevComponents.AdvTree.ColumnHeader(this.components);
            this.colType = new DevComponents.AdvTree.ColumnHeader(this.components);
            this.colSize = new DevComponents.AdvTree.ColumnHeader(this.components);
            this.NodeConnector1 = new DevComponents.AdvTree.NodeConnector(this.components);
            this.ElementStyle1 = new DevComponents.DotNetBar.ElementStyle(this.components);
            this.treeFile = new DevComponents.AdvTree.AdvTree();
            this.columnFile = new DevComponents.AdvTree.ColumnHeader(this.components);
            this.NodeConnector2 = new DevComponents.AdvTree.NodeConnector(this.components);
            this.ElementStyle2 = new DevComponents.DotNetBar.ElementStyle(this.components);
            this.columnSize = new DevComponents.AdvTree.ColumnHeader(this.components);
            this.ElementStyle3 = new DevComponents.DotNetBar.ElementStyle(this.components);
            this.lblFileProperties.Name = "lblFileProperties";
            this.mnuSelect.Name = "mnuSelect";
            this.contextSelectAll.Name = "contextSelectAll";
            this.contextSelectNone.Name = "contextSelectNone";
            this.picView.Name = "picView";
            this.ColumnHeader1.Name = "ColumnHeader1";
            this.tmpPic.Name = "tmpPic";
            this.btnLastFM.Name = "btnLastFM";
            this.txtArtistInfo.Name = "txtArtistInfo";
            this.TabControl1.Name = "TabControl1";
            this.TabControlPanel1.Name = "TabControlPanel1";
            this.SplitContainer5.Name = "SplitContainer5";
            this.TabItem1.Name = "TabItem1";
            this.TabControlPanel2.Name = "TabControlPanel2";
            this.RibbonClientPanel1.Name = "RibbonClientPanel1";
            this.TabItem2.Name = "TabItem2";
            this.SplitContainer6.Name = "SplitContainer6";
            this.Bar1.Name = "Bar1";
            this.TabControl2.Name = "TabControl2";
            this.TabControlPanel5.Name = "TabControlPanel5";
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel4.Name = "TableLayoutPanel4";
            this.PictureBox2.Name = "PictureBox2";
            this.btnLyricsSearch.Name = "btnLyricsSearch";
            this.btnLyricsTranslate.Name = "btnLyricsTranslate";
            this.btnLyricsSave.Name = "btnLyricsSave";
            this.btnLyricsAll.Name = "btnLyricsAll";
            this.txtLyrics.Name = "txtLyrics";
            this.TabItem5.Name = "TabItem5";
            this.TabControlPanel3.Name = "TabControlPanel3";
            this.TabItem3.Name = "TabItem3";
            this.TabControlPanel4.Name = "TabControlPanel4";
            this.TabItem4.Name = "TabItem4";
            this.TableLayoutPanel2.Name = "TableLayoutPanel2";
            this.picLyricsWiki.Name = "picLyricsWiki";
            this.ButtonX1.Name = "ButtonX1";
            this.ButtonX2.Name = "ButtonX2";
            this.ButtonX3.Name = "ButtonX3";
            this.ButtonX4.Name = "ButtonX4";
            this.TableLayoutPanel3.Name = "TableLayoutPanel3";
            this.PictureBox1.Name = "PictureBox1";
            this.ButtonX5.Name = "ButtonX5";
            this.ButtonX6.Name = "ButtonX6";
            this.ButtonX7.Name = "ButtonX7";
            this.ButtonX8.Name = "ButtonX8";
            this.btnSave.Name = "btnSave";
            this.btnRefresh.Name = "btnRefresh";
            this.btnCopy.Name = "btnCopy";
            this.btnPaste.Name = "btnPaste";
            this.btnSelectAll.Name = "btnSelectAll";
            this.btnSelectNone.Name = "btnSelectNone";
            this.btnCoverSearch.Name = "btnCoverSearch";
            this.btnCoverAdd.Name = "btnCoverAdd";
            this.btnCoverEdit.Name = "btnCoverEdit";
            this.btnCoverSave.Name = "btnCoverSave";
            this.GroupPanel1.Name = "GroupPanel1";
            this.chkLoadNAS.Name = "chkLoadNAS";
            this.chkLoadCD.Name = "chkLoadCD";
            this.btnSaveSettings.Name = "btnSaveSettings";
            this.GroupPanel4.Name = "GroupPanel4";
            this.chkDeleteAfter.Name = "chkDeleteAfter";
            this.GroupPanel3.Name = "GroupPanel3";
            this.optWS6.Name = "optWS6";
            this.optWS5.Name = "optWS5";
            this.optWS4.Name = "optWS4";
            this.optWS3.Name = "optWS3";
            this.optWS2.Name = "optWS2";
            this.optWS1.Name = "optWS1";
            this.GroupPanel2.Name = "GroupPanel2";
            this.optCover4.Name = "optCover4";
            this.optCover3.Name = "optCover3";
            this.optCover2.Name = "optCover2";
            this.optCover1.Name = "optCover1";
            this.SplitContainer7.Name = "SplitContainer7";
            this.TableLayoutPanel5.Name = "TableLayoutPanel5";
            this.SplitContainer8.Name = "SplitContainer8";
            this.TableLayoutPanel6.Name = "TableLayoutPanel6";
            this.LabelX1.Name = "LabelX1";
            this.LabelX2.Name = "LabelX2";
            this.txtPicDesc.Name = "txtPicDesc";
            this.txtMimeType.Name = "txtMimeType";
            this.TableLayoutPanel7.Name = "TableLayoutPanel7";
            this.LabelX3.Name = "LabelX3";
            this.cmbPicType.Name = "cmbPicType";
            this.SplitContainer9.Name = "SplitContainer9";
            this.TableLayoutPanel8.Name = "TableLayoutPanel8";
            this.LabelX4.Name = "LabelX4";
            this.LabelX5.Name = "LabelX5";
            this.LabelX6.Name = "LabelX6";
            this.LabelX7.Name = "LabelX7";
            this.LabelX8.Name = "LabelX8";
            this.LabelX9.Name = "LabelX9";
            this.LabelX10.Name = "LabelX10";
            this.TableLayoutPanel9.Name = "TableLayoutPanel9";
            this.LabelX11.Name = "LabelX11";
            this.txtTrack.Name = "txtTrack";
            this.txtTracks.Name = "txtTracks";
            this.txtTagTitle.Name = "txtTagTitle";
            this.txtArtist.Name = "txtArtist";
            this.txtAlbum.Name = "txtAlbum";
            this.txtYear.Name = "txtYear";
            this.txtGenre.Name = "txtGenre";
            this.txtComment.Name = "txtComment";
            this.Button1.Name = "Button1";
            this.Button2.Name = "Button2";
            this.Button6.Name = "Button6";
            this.Button3.Name = "Button3";
            this.Button4.Name = "Button4";
            this.Button7.Name = "Button7";
            this.TableLayoutPanel10.Name = "TableLayoutPanel10";
            this.Button5.Name = "Button5";
            this.TableLayoutPanel11.Name = "TableLayoutPanel11";
            this.btnTrackAssist.Name = "btnTrackAssist";
            this.btnTagScrobbler.Name = "btnTagScrobbler";
            this.TableLayoutPanel12.Name = "TableLayoutPanel12";
            this.picTag.Name = "picTag";
            this.TableLayoutPanel13.Name = "TableLayoutPanel13";
            this.imgPreview.Name = "imgPreview";
            this.SplitContainer1.Name = "SplitContainer1";
            this.sysTree.Name = "sysTree";
            this.colName.Name = "colName";
            this.colType.Name = "colType";
            this.colSize.Name = "colSize";
            this.NodeConnector1.Name = "NodeConnector1";
            this.ElementStyle1.Name = "ElementStyle1";
            this.treeFile.Name = "treeFile";
            this.columnFile.Name = "columnFile";
            this.NodeConnector2.Name = "NodeConnector2";
            this.ElementStyle2.Name = "ElementStyle2";
            this.columnSize.Name = "columnSize";
            this.ElementStyle3.Name = "ElementStyle3";
            //
            // toolbar, file trees and tabs
            //
            this.SuspendLayout();
            this.Bar1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.btnSave, this.btnRefresh, this.btnCopy, this.btnPaste, this.btnSelectAll, this.btnSelectNone, this.btnCoverSearch, this.btnCoverAdd, this.btnCoverEdit, this.btnCoverSave, this.btnTrackAssist, this.btnTagScrobbler });
            this.btnSave.Text = "Save";
            this.btnRefresh.Text = "Refresh";
            this.btnCopy.Text = "Copy";
            this.btnPaste.Text = "Paste";
            this.btnSelectAll.Text = "Select all";
            this.btnSelectNone.Text = "Select none";
            this.btnCoverSearch.Text = "Search cover";
            this.btnCoverAdd.Text = "Add cover";
            this.btnCoverEdit.Text = "Edit cover";
            this.btnCoverSave.Text = "Save cover";
            this.btnTrackAssist.Text = "Track assistant";
            this.btnTagScrobbler.Text = "Scrobbler";
            this.lblFileProperties.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblFileProperties.Text = "No file selected";
            this.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitContainer1.Size = new System.Drawing.Size(1100, 650);
            this.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.SplitContainer1.SplitterDistance = 260;
            this.SplitContainer1.Panel1.Controls.Add(this.sysTree);
            this.SplitContainer1.Panel2.Controls.Add(this.TabControl1);
            this.sysTree.Dock = System.Windows.Forms.DockStyle.Fill;
            this.sysTree.ImageList = this.imgDir;
            this.sysTree.Columns.AddRange(new DevComponents.AdvTree.ColumnHeader[] { this.colName, this.colType, this.colSize });
            this.colName.Text = "Name";
            this.colType.Text = "Type";
            this.colSize.Text = "Size";
            this.sysTree.NodesConnector = this.NodeConnector1;
            this.sysTree.NodeStyle = this.ElementStyle1;
            this.sysTree.Styles.Add(this.ElementStyle1);
            this.mnuSelect.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.contextSelectAll, this.contextSelectNone });
            this.contextSelectAll.Text = "Select all";
            this.contextSelectNone.Text = "Select none";
            this.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TabControl1.Controls.AddRange(new System.Windows.Forms.Control[] { this.TabControlPanel1, this.TabControlPanel2, this.TabControlPanel3, this.TabControlPanel4 });
            this.TabItem1.AttachedControl = this.TabControlPanel1;
            this.TabItem1.Text = "Tags";
            this.TabItem2.AttachedControl = this.TabControlPanel2;
            this.TabItem2.Text = "Cover";
            this.TabItem3.AttachedControl = this.TabControlPanel3;
            this.TabItem3.Text = "Lyrics";
            this.TabItem4.AttachedControl = this.TabControlPanel4;
            this.TabItem4.Text = "Settings";
            //
            // Tags
            //
            this.TabControlPanel1.Controls.AddRange(new System.Windows.Forms.Control[] { this.SplitContainer5 });
            this.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitContainer5.Size = new System.Drawing.Size(830, 620);
            this.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.SplitContainer5.SplitterDistance = 300;
            this.SplitContainer5.Panel1.Controls.Add(this.treeFile);
            this.SplitContainer5.Panel2.Controls.Add(this.SplitContainer9);
            this.treeFile.Dock = System.Windows.Forms.DockStyle.Fill;
            this.treeFile.ContextMenuStrip = this.mnuSelect;
            this.treeFile.Columns.AddRange(new DevComponents.AdvTree.ColumnHeader[] { this.columnFile, this.columnSize });
            this.columnFile.Text = "File";
            this.columnSize.Text = "Size";
            this.treeFile.NodesConnector = this.NodeConnector2;
            this.treeFile.NodeStyle = this.ElementStyle2;
            this.treeFile.Styles.AddRange(new DevComponents.DotNetBar.ElementStyle[] { this.ElementStyle2, this.ElementStyle3 });
            this.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitContainer9.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.SplitContainer9.Size = new System.Drawing.Size(520, 620);
            this.SplitContainer9.SplitterDistance = 260;
            this.SplitContainer9.Panel1.Controls.Add(this.TableLayoutPanel8);
            this.SplitContainer9.Panel2.Controls.Add(this.TableLayoutPanel12);
            this.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel8.ColumnCount = 3;
            this.TableLayoutPanel8.RowCount = 7;
            this.TableLayoutPanel8.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel8.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel8.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.LabelX4.Text = "Title";
            this.LabelX4.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.LabelX4, 0, 0);
            this.txtTagTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel8.Controls.Add(this.txtTagTitle, 1, 0);
            this.Button1.Text = "All";
            this.Button1.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.Button1, 2, 0);
            this.LabelX5.Text = "Artist";
            this.LabelX5.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.LabelX5, 0, 1);
            this.txtArtist.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel8.Controls.Add(this.txtArtist, 1, 1);
            this.Button2.Text = "All";
            this.Button2.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.Button2, 2, 1);
            this.LabelX6.Text = "Album";
            this.LabelX6.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.LabelX6, 0, 2);
            this.txtAlbum.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel8.Controls.Add(this.txtAlbum, 1, 2);
            this.Button3.Text = "All";
            this.Button3.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.Button3, 2, 2);
            this.LabelX7.Text = "Year";
            this.LabelX7.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.LabelX7, 0, 3);
            this.txtYear.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel8.Controls.Add(this.txtYear, 1, 3);
            this.Button4.Text = "All";
            this.Button4.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.Button4, 2, 3);
            this.LabelX8.Text = "Genre";
            this.LabelX8.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.LabelX8, 0, 4);
            this.txtGenre.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel8.Controls.Add(this.txtGenre, 1, 4);
            this.Button6.Text = "All";
            this.Button6.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.Button6, 2, 4);
            this.LabelX9.Text = "Comment";
            this.LabelX9.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.LabelX9, 0, 5);
            this.txtComment.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel8.Controls.Add(this.txtComment, 1, 5);
            this.Button7.Text = "All";
            this.Button7.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.Button7, 2, 5);
            this.LabelX10.Text = "Track";
            this.LabelX10.AutoSize = true;
            this.TableLayoutPanel8.Controls.Add(this.LabelX10, 0, 6);
            this.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel8.Controls.Add(this.TableLayoutPanel9, 1, 6);
            this.TableLayoutPanel8.Controls.Add(this.TableLayoutPanel10, 2, 6);
            this.TableLayoutPanel9.AutoSize = true;
            this.TableLayoutPanel9.ColumnCount = 3;
            this.TableLayoutPanel9.RowCount = 1;
            this.TableLayoutPanel9.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel9.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel9.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.txtTrack.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LabelX11.Text = "of";
            this.LabelX11.AutoSize = true;
            this.txtTracks.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel9.Controls.Add(this.txtTrack, 0, 0);
            this.TableLayoutPanel9.Controls.Add(this.LabelX11, 1, 0);
            this.TableLayoutPanel9.Controls.Add(this.txtTracks, 2, 0);
            this.TableLayoutPanel10.AutoSize = true;
            this.TableLayoutPanel10.ColumnCount = 1;
            this.TableLayoutPanel10.RowCount = 1;
            this.TableLayoutPanel10.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.Button5.Text = "Number";
            this.Button5.AutoSize = true;
            this.TableLayoutPanel10.Controls.Add(this.Button5, 0, 0);
            this.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel12.ColumnCount = 2;
            this.TableLayoutPanel12.RowCount = 1;
            this.TableLayoutPanel12.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel12.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.picTag.Dock = System.Windows.Forms.DockStyle.Fill;
            this.picTag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.TableLayoutPanel12.Controls.Add(this.picTag, 0, 0);
            this.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel13.ColumnCount = 1;
            this.TableLayoutPanel13.RowCount = 1;
            this.TableLayoutPanel13.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel12.Controls.Add(this.TableLayoutPanel13, 1, 0);
            this.imgPreview.Dock = System.Windows.Forms.DockStyle.Fill;
            this.imgPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.TableLayoutPanel13.Controls.Add(this.imgPreview, 0, 0);
            //
            // Cover
            //
            this.TabControlPanel2.Controls.AddRange(new System.Windows.Forms.Control[] { this.RibbonClientPanel1 });
            this.RibbonClientPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.RibbonClientPanel1.Controls.AddRange(new System.Windows.Forms.Control[] { this.SplitContainer6 });
            this.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitContainer6.Size = new System.Drawing.Size(830, 620);
            this.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.SplitContainer6.SplitterDistance = 300;
            this.SplitContainer6.Panel1.Controls.Add(this.picView);
            this.SplitContainer6.Panel2.Controls.Add(this.SplitContainer7);
            this.picView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.picView.LargeImageList = this.picList;
            this.picView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] { this.ColumnHeader1 });
            this.ColumnHeader1.Text = "Picture";
            this.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.SplitContainer7.Panel1.Controls.Add(this.TableLayoutPanel5);
            this.SplitContainer7.Panel2.Controls.Add(this.SplitContainer8);
            this.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel5.ColumnCount = 1;
            this.TableLayoutPanel5.RowCount = 1;
            this.TableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tmpPic.Visible = false;
            this.TableLayoutPanel5.Controls.Add(this.tmpPic, 0, 0);
            this.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.SplitContainer8.Panel1.Controls.Add(this.TableLayoutPanel6);
            this.SplitContainer8.Panel2.Controls.Add(this.TableLayoutPanel7);
            this.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel6.ColumnCount = 2;
            this.TableLayoutPanel6.RowCount = 2;
            this.TableLayoutPanel6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.LabelX1.Text = "Description";
            this.LabelX1.AutoSize = true;
            this.TableLayoutPanel6.Controls.Add(this.LabelX1, 0, 0);
            this.txtPicDesc.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel6.Controls.Add(this.txtPicDesc, 1, 0);
            this.LabelX2.Text = "MIME type";
            this.LabelX2.AutoSize = true;
            this.TableLayoutPanel6.Controls.Add(this.LabelX2, 0, 1);
            this.txtMimeType.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel6.Controls.Add(this.txtMimeType, 1, 1);
            this.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel7.ColumnCount = 2;
            this.TableLayoutPanel7.RowCount = 1;
            this.TableLayoutPanel7.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel7.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.LabelX3.Text = "Picture type";
            this.LabelX3.AutoSize = true;
            this.TableLayoutPanel7.Controls.Add(this.LabelX3, 0, 0);
            this.cmbPicType.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel7.Controls.Add(this.cmbPicType, 1, 0);
            //
            // Lyrics and artist information
            //
            this.TabControlPanel3.Controls.AddRange(new System.Windows.Forms.Control[] { this.TabControl2, this.TableLayoutPanel2, this.TableLayoutPanel3 });
            this.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TabControl2.Controls.AddRange(new System.Windows.Forms.Control[] { this.TabControlPanel5 });
            this.TabItem5.AttachedControl = this.TabControlPanel5;
            this.TabItem5.Text = "LyricWiki";
            this.TabControlPanel5.Controls.AddRange(new System.Windows.Forms.Control[] { this.TableLayoutPanel1 });
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.ColumnCount = 1;
            this.TableLayoutPanel1.RowCount = 2;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel4.AutoSize = true;
            this.TableLayoutPanel4.ColumnCount = 5;
            this.TableLayoutPanel4.RowCount = 1;
            this.TableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel1.Controls.Add(this.TableLayoutPanel4, 0, 0);
            this.TableLayoutPanel4.Controls.Add(this.PictureBox2, 0, 0);
            this.btnLyricsSearch.Text = "Search";
            this.btnLyricsSearch.AutoSize = true;
            this.TableLayoutPanel4.Controls.Add(this.btnLyricsSearch, 1, 0);
            this.btnLyricsTranslate.Text = "Translate";
            this.btnLyricsTranslate.AutoSize = true;
            this.TableLayoutPanel4.Controls.Add(this.btnLyricsTranslate, 2, 0);
            this.btnLyricsSave.Text = "Save";
            this.btnLyricsSave.AutoSize = true;
            this.TableLayoutPanel4.Controls.Add(this.btnLyricsSave, 3, 0);
            this.btnLyricsAll.Text = "All";
            this.btnLyricsAll.AutoSize = true;
            this.TableLayoutPanel4.Controls.Add(this.btnLyricsAll, 4, 0);
            this.txtLyrics.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Controls.Add(this.txtLyrics, 0, 1);
            this.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.TableLayoutPanel2.Width = 200;
            this.TableLayoutPanel2.ColumnCount = 1;
            this.TableLayoutPanel2.RowCount = 5;
            this.TableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel2.Controls.Add(this.picLyricsWiki, 0, 0);
            this.ButtonX1.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX1.Text = "Source 1";
            this.TableLayoutPanel2.Controls.Add(this.ButtonX1, 0, 1);
            this.ButtonX2.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX2.Text = "Source 2";
            this.TableLayoutPanel2.Controls.Add(this.ButtonX2, 0, 2);
            this.ButtonX3.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX3.Text = "Source 3";
            this.TableLayoutPanel2.Controls.Add(this.ButtonX3, 0, 3);
            this.ButtonX4.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX4.Text = "Source 4";
            this.TableLayoutPanel2.Controls.Add(this.ButtonX4, 0, 4);
            this.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Right;
            this.TableLayoutPanel3.Width = 200;
            this.TableLayoutPanel3.ColumnCount = 1;
            this.TableLayoutPanel3.RowCount = 7;
            this.TableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel3.Controls.Add(this.PictureBox1, 0, 0);
            this.ButtonX5.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX5.Text = "Source 5";
            this.TableLayoutPanel3.Controls.Add(this.ButtonX5, 0, 1);
            this.ButtonX6.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX6.Text = "Source 6";
            this.TableLayoutPanel3.Controls.Add(this.ButtonX6, 0, 2);
            this.ButtonX7.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX7.Text = "Source 7";
            this.TableLayoutPanel3.Controls.Add(this.ButtonX7, 0, 3);
            this.ButtonX8.Dock = System.Windows.Forms.DockStyle.Top;
            this.ButtonX8.Text = "Source 8";
            this.TableLayoutPanel3.Controls.Add(this.ButtonX8, 0, 4);
            this.btnLastFM.Dock = System.Windows.Forms.DockStyle.Top;
            this.btnLastFM.Text = "Last.fm";
            this.TableLayoutPanel3.Controls.Add(this.btnLastFM, 0, 5);
            this.txtArtistInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtArtistInfo.Height = 200;
            this.TableLayoutPanel3.Controls.Add(this.txtArtistInfo, 0, 6);
            //
            // Settings
            //
            this.TabControlPanel4.Controls.AddRange(new System.Windows.Forms.Control[] { this.TableLayoutPanel11 });
            this.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel11.ColumnCount = 2;
            this.TableLayoutPanel11.RowCount = 2;
            this.TableLayoutPanel11.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize));
            this.TableLayoutPanel11.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.GroupPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupPanel1.Text = "Start";
            this.TableLayoutPanel11.Controls.Add(this.GroupPanel1, 0, 0);
            this.chkLoadNAS.Text = "Load NAS at start";
            this.chkLoadNAS.Location = new System.Drawing.Point(12, 24);
            this.chkLoadNAS.AutoSize = true;
            this.chkLoadCD.Text = "Load CD at start";
            this.chkLoadCD.Location = new System.Drawing.Point(12, 52);
            this.chkLoadCD.AutoSize = true;
            this.btnSaveSettings.Text = "Save settings";
            this.btnSaveSettings.Location = new System.Drawing.Point(12, 80);
            this.btnSaveSettings.AutoSize = true;
            this.GroupPanel1.Controls.AddRange(new System.Windows.Forms.Control[] { this.chkLoadNAS, this.chkLoadCD, this.btnSaveSettings });
            this.GroupPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupPanel4.Text = "Transcoding";
            this.TableLayoutPanel11.Controls.Add(this.GroupPanel4, 1, 0);
            this.chkDeleteAfter.Text = "Delete source after transcoding";
            this.chkDeleteAfter.Location = new System.Drawing.Point(12, 24);
            this.chkDeleteAfter.AutoSize = true;
            this.GroupPanel4.Controls.AddRange(new System.Windows.Forms.Control[] { this.chkDeleteAfter });
            this.GroupPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupPanel3.Text = "Lyrics source";
            this.TableLayoutPanel11.Controls.Add(this.GroupPanel3, 0, 1);
            this.optWS1.Text = "Web service 1";
            this.optWS1.Location = new System.Drawing.Point(12, 24);
            this.optWS1.AutoSize = true;
            this.optWS2.Text = "Web service 2";
            this.optWS2.Location = new System.Drawing.Point(12, 52);
            this.optWS2.AutoSize = true;
            this.optWS3.Text = "Web service 3";
            this.optWS3.Location = new System.Drawing.Point(12, 80);
            this.optWS3.AutoSize = true;
            this.optWS4.Text = "Web service 4";
            this.optWS4.Location = new System.Drawing.Point(12, 108);
            this.optWS4.AutoSize = true;
            this.optWS5.Text = "Web service 5";
            this.optWS5.Location = new System.Drawing.Point(12, 136);
            this.optWS5.AutoSize = true;
            this.optWS6.Text = "Web service 6";
            this.optWS6.Location = new System.Drawing.Point(12, 164);
            this.optWS6.AutoSize = true;
            this.GroupPanel3.Controls.AddRange(new System.Windows.Forms.Control[] { this.optWS1, this.optWS2, this.optWS3, this.optWS4, this.optWS5, this.optWS6 });
            this.GroupPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupPanel2.Text = "Cover source";
            this.TableLayoutPanel11.Controls.Add(this.GroupPanel2, 1, 1);
            this.optCover1.Text = "Cover service 1";
            this.optCover1.Location = new System.Drawing.Point(12, 24);
            this.optCover1.AutoSize = true;
            this.optCover2.Text = "Cover service 2";
            this.optCover2.Location = new System.Drawing.Point(12, 52);
            this.optCover2.AutoSize = true;
            this.optCover3.Text = "Cover service 3";
            this.optCover3.Location = new System.Drawing.Point(12, 80);
            this.optCover3.AutoSize = true;
            this.optCover4.Text = "Cover service 4";
            this.optCover4.Location = new System.Drawing.Point(12, 108);
            this.optCover4.AutoSize = true;
            this.GroupPanel2.Controls.AddRange(new System.Windows.Forms.Control[] { this.optCover1, this.optCover2, this.optCover3, this.optCover4 });
            this.optWS1.Checked = true;
            this.optCover1.Checked = true;
            //
            // Tagger
            //
            this.ClientSize = new System.Drawing.Size(1100, 700);
            this.Controls.AddRange(new System.Windows.Forms.Control[] { this.SplitContainer1, this.lblFileProperties, this.Bar1 });
            this.KeyPreview = true;
            this.Name = "Tagger";
            this.Text = "Tagger";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal virtual System.Windows.Forms.Label lblFileProperties
        { [DebuggerNonUserCode] get { return this._lblFileProperties; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._lblFileProperties = value; } }

        internal virtual ContextMenuStrip mnuSelect
        { [DebuggerNonUserCode] get { return this._mnuSelect; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._mnuSelect = value; } }

        internal virtual ToolStripMenuItem contextSelectAll
        { [DebuggerNonUserCode] get { return this._contextSelectAll; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._contextSelectAll = value; } }

        internal virtual ToolStripMenuItem contextSelectNone
        { [DebuggerNonUserCode] get { return this._contextSelectNone; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._contextSelectNone = value; } }

        internal virtual ListView picView
        { [DebuggerNonUserCode] get { return this._picView; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._picView = value; } }

        internal virtual System.Windows.Forms.ColumnHeader ColumnHeader1
        { [DebuggerNonUserCode] get { return this._ColumnHeader1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ColumnHeader1 = value; } }

        internal virtual PictureBox tmpPic
        { [DebuggerNonUserCode] get { return this._tmpPic; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._tmpPic = value; } }

        internal virtual ImageList picList
        { [DebuggerNonUserCode] get { return this._picList; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._picList = value; } }

        internal virtual ImageList imgDir
        { [DebuggerNonUserCode] get { return this._imgDir; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._imgDir = value; } }

        internal virtual System.Windows.Forms.Button btnLastFM
        { [DebuggerNonUserCode] get { return this._btnLastFM; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnLastFM = value; } }

        internal virtual RichTextBox txtArtistInfo
        { [DebuggerNonUserCode] get { return this._txtArtistInfo; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtArtistInfo = value; } }

        internal virtual DevComponents.DotNetBar.TabControl TabControl1
        { [DebuggerNonUserCode] get { return this._TabControl1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabControl1 = value; } }

        internal virtual TabControlPanel TabControlPanel1
        { [DebuggerNonUserCode] get { return this._TabControlPanel1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabControlPanel1 = value; } }

        internal virtual SplitContainer SplitContainer5
        { [DebuggerNonUserCode] get { return this._SplitContainer5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._SplitContainer5 = value; } }

        internal virtual TabItem TabItem1
        { [DebuggerNonUserCode] get { return this._TabItem1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabItem1 = value; } }

        internal virtual TabControlPanel TabControlPanel2
        { [DebuggerNonUserCode] get { return this._TabControlPanel2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabControlPanel2 = value; } }

        internal virtual RibbonClientPanel RibbonClientPanel1
        { [DebuggerNonUserCode] get { return this._RibbonClientPanel1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._RibbonClientPanel1 = value; } }

        internal virtual TabItem TabItem2
        { [DebuggerNonUserCode] get { return this._TabItem2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabItem2 = value; } }

        internal virtual SplitContainer SplitContainer6
        { [DebuggerNonUserCode] get { return this._SplitContainer6; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._SplitContainer6 = value; } }

        internal virtual Bar Bar1
        { [DebuggerNonUserCode] get { return this._Bar1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Bar1 = value; } }

        internal virtual DevComponents.DotNetBar.TabControl TabControl2
        { [DebuggerNonUserCode] get { return this._TabControl2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabControl2 = value; } }

        internal virtual TabControlPanel TabControlPanel5
        { [DebuggerNonUserCode] get { return this._TabControlPanel5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabControlPanel5 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel1
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel1 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel4
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel4 = value; } }

        internal virtual PictureBox PictureBox2
        { [DebuggerNonUserCode] get { return this._PictureBox2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._PictureBox2 = value; } }

        internal virtual ButtonX btnLyricsSearch
        { [DebuggerNonUserCode] get { return this._btnLyricsSearch; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnLyricsSearch = value; } }

        internal virtual ButtonX btnLyricsTranslate
        { [DebuggerNonUserCode] get { return this._btnLyricsTranslate; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnLyricsTranslate = value; } }

        internal virtual ButtonX btnLyricsSave
        { [DebuggerNonUserCode] get { return this._btnLyricsSave; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnLyricsSave = value; } }

        internal virtual ButtonX btnLyricsAll
        { [DebuggerNonUserCode] get { return this._btnLyricsAll; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnLyricsAll = value; } }

        internal virtual RichTextBox txtLyrics
        { [DebuggerNonUserCode] get { return this._txtLyrics; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtLyrics = value; } }

        internal virtual TabItem TabItem5
        { [DebuggerNonUserCode] get { return this._TabItem5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabItem5 = value; } }

        internal virtual TabControlPanel TabControlPanel3
        { [DebuggerNonUserCode] get { return this._TabControlPanel3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabControlPanel3 = value; } }

        internal virtual TabItem TabItem3
        { [DebuggerNonUserCode] get { return this._TabItem3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabItem3 = value; } }

        internal virtual TabControlPanel TabControlPanel4
        { [DebuggerNonUserCode] get { return this._TabControlPanel4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabControlPanel4 = value; } }

        internal virtual TabItem TabItem4
        { [DebuggerNonUserCode] get { return this._TabItem4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TabItem4 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel2
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel2 = value; } }

        internal virtual PictureBox picLyricsWiki
        { [DebuggerNonUserCode] get { return this._picLyricsWiki; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._picLyricsWiki = value; } }

        internal virtual ButtonX ButtonX1
        { [DebuggerNonUserCode] get { return this._ButtonX1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX1 = value; } }

        internal virtual ButtonX ButtonX2
        { [DebuggerNonUserCode] get { return this._ButtonX2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX2 = value; } }

        internal virtual ButtonX ButtonX3
        { [DebuggerNonUserCode] get { return this._ButtonX3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX3 = value; } }

        internal virtual ButtonX ButtonX4
        { [DebuggerNonUserCode] get { return this._ButtonX4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX4 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel3
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel3 = value; } }

        internal virtual PictureBox PictureBox1
        { [DebuggerNonUserCode] get { return this._PictureBox1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._PictureBox1 = value; } }

        internal virtual ButtonX ButtonX5
        { [DebuggerNonUserCode] get { return this._ButtonX5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX5 = value; } }

        internal virtual ButtonX ButtonX6
        { [DebuggerNonUserCode] get { return this._ButtonX6; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX6 = value; } }

        internal virtual ButtonX ButtonX7
        { [DebuggerNonUserCode] get { return this._ButtonX7; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX7 = value; } }

        internal virtual ButtonX ButtonX8
        { [DebuggerNonUserCode] get { return this._ButtonX8; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ButtonX8 = value; } }

        internal virtual ButtonItem btnSave
        { [DebuggerNonUserCode] get { return this._btnSave; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnSave = value; } }

        internal virtual ButtonItem btnRefresh
        { [DebuggerNonUserCode] get { return this._btnRefresh; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnRefresh = value; } }

        internal virtual ButtonItem btnCopy
        { [DebuggerNonUserCode] get { return this._btnCopy; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnCopy = value; } }

        internal virtual ButtonItem btnPaste
        { [DebuggerNonUserCode] get { return this._btnPaste; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnPaste = value; } }

        internal virtual ButtonItem btnSelectAll
        { [DebuggerNonUserCode] get { return this._btnSelectAll; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnSelectAll = value; } }

        internal virtual ButtonItem btnSelectNone
        { [DebuggerNonUserCode] get { return this._btnSelectNone; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnSelectNone = value; } }

        internal virtual ButtonItem btnCoverSearch
        { [DebuggerNonUserCode] get { return this._btnCoverSearch; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnCoverSearch = value; } }

        internal virtual ButtonItem btnCoverAdd
        { [DebuggerNonUserCode] get { return this._btnCoverAdd; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnCoverAdd = value; } }

        internal virtual ButtonItem btnCoverEdit
        { [DebuggerNonUserCode] get { return this._btnCoverEdit; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnCoverEdit = value; } }

        internal virtual ButtonItem btnCoverSave
        { [DebuggerNonUserCode] get { return this._btnCoverSave; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnCoverSave = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.GroupPanel GroupPanel1
        { [DebuggerNonUserCode] get { return this._GroupPanel1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._GroupPanel1 = value; } }

        internal virtual CheckBoxX chkLoadNAS
        { [DebuggerNonUserCode] get { return this._chkLoadNAS; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._chkLoadNAS = value; } }

        internal virtual CheckBoxX chkLoadCD
        { [DebuggerNonUserCode] get { return this._chkLoadCD; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._chkLoadCD = value; } }

        internal virtual ButtonX btnSaveSettings
        { [DebuggerNonUserCode] get { return this._btnSaveSettings; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnSaveSettings = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.GroupPanel GroupPanel4
        { [DebuggerNonUserCode] get { return this._GroupPanel4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._GroupPanel4 = value; } }

        internal virtual CheckBoxX chkDeleteAfter
        { [DebuggerNonUserCode] get { return this._chkDeleteAfter; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._chkDeleteAfter = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.GroupPanel GroupPanel3
        { [DebuggerNonUserCode] get { return this._GroupPanel3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._GroupPanel3 = value; } }

        internal virtual RadioButton optWS6
        { [DebuggerNonUserCode] get { return this._optWS6; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optWS6 = value; } }

        internal virtual RadioButton optWS5
        { [DebuggerNonUserCode] get { return this._optWS5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optWS5 = value; } }

        internal virtual RadioButton optWS4
        { [DebuggerNonUserCode] get { return this._optWS4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optWS4 = value; } }

        internal virtual RadioButton optWS3
        { [DebuggerNonUserCode] get { return this._optWS3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optWS3 = value; } }

        internal virtual RadioButton optWS2
        { [DebuggerNonUserCode] get { return this._optWS2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optWS2 = value; } }

        internal virtual RadioButton optWS1
        { [DebuggerNonUserCode] get { return this._optWS1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optWS1 = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.GroupPanel GroupPanel2
        { [DebuggerNonUserCode] get { return this._GroupPanel2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._GroupPanel2 = value; } }

        internal virtual RadioButton optCover4
        { [DebuggerNonUserCode] get { return this._optCover4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optCover4 = value; } }

        internal virtual RadioButton optCover3
        { [DebuggerNonUserCode] get { return this._optCover3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optCover3 = value; } }

        internal virtual RadioButton optCover2
        { [DebuggerNonUserCode] get { return this._optCover2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optCover2 = value; } }

        internal virtual RadioButton optCover1
        { [DebuggerNonUserCode] get { return this._optCover1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._optCover1 = value; } }

        internal virtual SplitContainer SplitContainer7
        { [DebuggerNonUserCode] get { return this._SplitContainer7; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._SplitContainer7 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel5
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel5 = value; } }

        internal virtual SplitContainer SplitContainer8
        { [DebuggerNonUserCode] get { return this._SplitContainer8; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._SplitContainer8 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel6
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel6; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel6 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX1
        { [DebuggerNonUserCode] get { return this._LabelX1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX1 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX2
        { [DebuggerNonUserCode] get { return this._LabelX2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX2 = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtPicDesc
        { [DebuggerNonUserCode] get { return this._txtPicDesc; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtPicDesc = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtMimeType
        { [DebuggerNonUserCode] get { return this._txtMimeType; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtMimeType = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel7
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel7; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel7 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX3
        { [DebuggerNonUserCode] get { return this._LabelX3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX3 = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.ComboBoxEx cmbPicType
        { [DebuggerNonUserCode] get { return this._cmbPicType; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._cmbPicType = value; } }

        internal virtual SplitContainer SplitContainer9
        { [DebuggerNonUserCode] get { return this._SplitContainer9; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._SplitContainer9 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel8
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel8; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel8 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX4
        { [DebuggerNonUserCode] get { return this._LabelX4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX4 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX5
        { [DebuggerNonUserCode] get { return this._LabelX5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX5 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX6
        { [DebuggerNonUserCode] get { return this._LabelX6; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX6 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX7
        { [DebuggerNonUserCode] get { return this._LabelX7; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX7 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX8
        { [DebuggerNonUserCode] get { return this._LabelX8; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX8 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX9
        { [DebuggerNonUserCode] get { return this._LabelX9; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX9 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX10
        { [DebuggerNonUserCode] get { return this._LabelX10; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX10 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel9
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel9; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel9 = value; } }

        internal virtual DevComponents.DotNetBar.LabelX LabelX11
        { [DebuggerNonUserCode] get { return this._LabelX11; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._LabelX11 = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtTrack
        { [DebuggerNonUserCode] get { return this._txtTrack; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtTrack = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtTracks
        { [DebuggerNonUserCode] get { return this._txtTracks; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtTracks = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtTagTitle
        { [DebuggerNonUserCode] get { return this._txtTagTitle; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtTagTitle = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtArtist
        { [DebuggerNonUserCode] get { return this._txtArtist; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtArtist = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtAlbum
        { [DebuggerNonUserCode] get { return this._txtAlbum; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtAlbum = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtYear
        { [DebuggerNonUserCode] get { return this._txtYear; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtYear = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.ComboBoxEx txtGenre
        { [DebuggerNonUserCode] get { return this._txtGenre; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtGenre = value; } }

        internal virtual global::DevComponents.DotNetBar.Controls.TextBoxX txtComment
        { [DebuggerNonUserCode] get { return this._txtComment; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._txtComment = value; } }

        internal virtual ButtonX Button1
        { [DebuggerNonUserCode] get { return this._Button1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Button1 = value; } }

        internal virtual ButtonX Button2
        { [DebuggerNonUserCode] get { return this._Button2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Button2 = value; } }

        internal virtual ButtonX Button6
        { [DebuggerNonUserCode] get { return this._Button6; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Button6 = value; } }

        internal virtual ButtonX Button3
        { [DebuggerNonUserCode] get { return this._Button3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Button3 = value; } }

        internal virtual ButtonX Button4
        { [DebuggerNonUserCode] get { return this._Button4; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Button4 = value; } }

        internal virtual ButtonX Button7
        { [DebuggerNonUserCode] get { return this._Button7; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Button7 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel10
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel10; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel10 = value; } }

        internal virtual ButtonX Button5
        { [DebuggerNonUserCode] get { return this._Button5; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._Button5 = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel11
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel11; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel11 = value; } }

        internal virtual ButtonItem btnTrackAssist
        { [DebuggerNonUserCode] get { return this._btnTrackAssist; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnTrackAssist = value; } }

        internal virtual ButtonItem btnTagScrobbler
        { [DebuggerNonUserCode] get { return this._btnTagScrobbler; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._btnTagScrobbler = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel12
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel12; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel12 = value; } }

        internal virtual PictureBox picTag
        { [DebuggerNonUserCode] get { return this._picTag; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._picTag = value; } }

        internal virtual TableLayoutPanel TableLayoutPanel13
        { [DebuggerNonUserCode] get { return this._TableLayoutPanel13; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._TableLayoutPanel13 = value; } }

        internal virtual PictureBox imgPreview
        { [DebuggerNonUserCode] get { return this._imgPreview; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._imgPreview = value; } }

        internal virtual SplitContainer SplitContainer1
        { [DebuggerNonUserCode] get { return this._SplitContainer1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._SplitContainer1 = value; } }

        internal virtual DevComponents.AdvTree.AdvTree sysTree
        { [DebuggerNonUserCode] get { return this._sysTree; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._sysTree = value; } }

        internal virtual DevComponents.AdvTree.ColumnHeader colName
        { [DebuggerNonUserCode] get { return this._colName; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._colName = value; } }

        internal virtual DevComponents.AdvTree.ColumnHeader colType
        { [DebuggerNonUserCode] get { return this._colType; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._colType = value; } }

        internal virtual DevComponents.AdvTree.ColumnHeader colSize
        { [DebuggerNonUserCode] get { return this._colSize; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._colSize = value; } }

        internal virtual DevComponents.AdvTree.NodeConnector NodeConnector1
        { [DebuggerNonUserCode] get { return this._NodeConnector1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._NodeConnector1 = value; } }

        internal virtual DevComponents.DotNetBar.ElementStyle ElementStyle1
        { [DebuggerNonUserCode] get { return this._ElementStyle1; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ElementStyle1 = value; } }

        internal virtual DevComponents.AdvTree.AdvTree treeFile
        { [DebuggerNonUserCode] get { return this._treeFile; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._treeFile = value; } }

        internal virtual DevComponents.AdvTree.ColumnHeader columnFile
        { [DebuggerNonUserCode] get { return this._columnFile; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._columnFile = value; } }

        internal virtual DevComponents.AdvTree.NodeConnector NodeConnector2
        { [DebuggerNonUserCode] get { return this._NodeConnector2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._NodeConnector2 = value; } }

        internal virtual DevComponents.DotNetBar.ElementStyle ElementStyle2
        { [DebuggerNonUserCode] get { return this._ElementStyle2; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ElementStyle2 = value; } }

        internal virtual DevComponents.AdvTree.ColumnHeader columnSize
        { [DebuggerNonUserCode] get { return this._columnSize; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._columnSize = value; } }

        internal virtual DevComponents.DotNetBar.ElementStyle ElementStyle3
        { [DebuggerNonUserCode] get { return this._ElementStyle3; } [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode] set { this._ElementStyle3 = value; } }
    }
}
