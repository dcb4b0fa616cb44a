/*
 * Manages scheduling setup in a DevExpress user control: a project grid on top, and below it tabs
 * for the focused project's online shops with their chat numbers, its shifts and its employees.
 * Load, Refresh and a click on the ribbon fill the project grid through QueryData. Focusing a
 * project rebinds the four child grids and sets which buttons are enabled, and focusing a shop
 * rebinds the chat-number grid. Add and modify buttons open modal editor dialogs and rebind only
 * when the dialog returns OK. Project and shop deletes set USE_YN to "N" and write an operation
 * log built from the shared LogLst. Chat-number, shift and employee removals call SCHEDULE_LOGIC
 * delete methods directly. Every handler catches its own exceptions, writes them to the exception
 * log under the current user name and shows the returned id.
 */
using BASE_LOGIC;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace SCHEDULE
{
    /// <summary>
    /// Apart from the designer fields, its only state is LogLst. Every grid is refilled from
    /// SCHEDULE_LOGIC each time a focus change or an edit asks for it, and no rows are cached
    /// between calls.
    /// </summary>
    public class U_SCHEDULECONFIG : DevExpress.XtraEditors.XtraUserControl
    {
        /// <summary>
        /// The container passed to ic_large and to the three context menus. Dispose releases those
        /// components through it.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// The ribbon. Its own Click event reloads the project list, and its page shows only the
        /// Close and Refresh buttons.
        /// </summary>
        private DevExpress.XtraBars.Ribbon.RibbonControl rbc_menu;
        /// <summary>
        /// Holds 32-pixel icons and serves as both Images and LargeImages of rbc_menu. Bar items
        /// choose an icon by LargeImageIndex; for example bbi_Close uses 0 and bbi_Refresh uses 1.
        /// </summary>
        private DevExpress.Utils.ImageCollection ic_large;
        /// <summary>
        /// Reloads projects, then rebinds the shop and chat-number grids for whichever rows have
        /// focus after the reload.
        /// </summary>
        private DevExpress.XtraBars.BarButtonItem bbi_Refresh;
        private DevExpress.XtraBars.BarButtonItem btn_upd;
        private DevExpress.XtraBars.BarButtonItem btn_del;
        private DevExpress.XtraBars.BarButtonItem btn_qry;
        private DevExpress.XtraBars.BarButtonItem btn_appr;
        private DevExpress.XtraBars.BarButtonItem btn_end;
        private DevExpress.XtraBars.BarButtonItem btn_reset;
        private DevExpress.XtraBars.BarStaticItem barStaticItem2;
        private DevExpress.XtraBars.BarButtonItem btn_exception;
        private DevExpress.XtraBars.BarStaticItem barStaticItem1;
        private DevExpress.XtraBars.BarButtonItem barButtonItem3;
        private DevExpress.XtraBars.BarStaticItem barStaticItem3;
        private DevExpress.XtraBars.BarStaticItem barStaticItem4;
        private DevExpress.XtraBars.BarEditItem barEditItem2;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit repositoryItemDateEdit3;
        private DevExpress.XtraBars.BarEditItem barEditItem1;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit repositoryItemDateEdit4;
        private DevExpress.XtraBars.BarButtonItem barButtonItem4;
        /// <summary>
        /// Closes the view by disposing the control's parent.
        /// </summary>
        private DevExpress.XtraBars.BarButtonItem bbi_Close;
        private DevExpress.XtraBars.BarEditItem barEditItem3;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit repositoryItemDateEdit5;
        private DevExpress.XtraBars.BarEditItem barEditItem4;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit repositoryItemDateEdit6;
        /// <summary>
        /// Holds ribbonPageGroup1, which links only bbi_Close and bbi_Refresh. The other bar items
        /// are registered in rbc_menu.Items but are not placed on any page.
        /// </summary>
        private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPage1;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit repositoryItemDateEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit repositoryItemDateEdit2;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit cob_PURC_TYPE_GUID;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit2;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit3;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit4;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit6;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit7;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit8;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit5;
        private DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit repositoryItemTimeEdit1;
        /// <summary>
        /// A vertical split. Panel1 holds the project grid with its buttons, and Panel2 holds the
        /// tab control. Panel2 is the fixed, collapsible side, starting at 312 pixels.
        /// </summary>
        private DevExpress.XtraEditors.SplitContainerControl splitContainerControl1;
        private DevExpress.XtraBars.BarButtonItem barButtonItem1;
        private DevExpress.XtraBars.BarButtonItem btn_close;
        private DevExpress.XtraBars.BarButtonItem btn_add;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup3;
        /// <summary>
        /// Opened by hand from gc_Project_MouseClick rather than assigned as the grid's
        /// ContextMenuStrip, so it appears only over data cells.
        /// </summary>
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        /// <summary>
        /// Copies the text of the focused project cell to the clipboard.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem tsmi_CopyProject;
        private DevExpress.XtraBars.BarButtonItem barButtonItem2;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn19;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn18;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn16;
        /// <summary>
        /// The master grid. Its focused row decides what every other grid and button shows.
        /// </summary>
        private DevExpress.XtraGrid.GridControl gc_Project;
        /// <summary>
        /// Rows cannot be edited in place. The auto-filter row lets users narrow the list, and
        /// FocusedRowChanged drives the rebinding of the child grids.
        /// </summary>
        private DevExpress.XtraGrid.Views.Grid.GridView gv_Project;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBox1;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
        private DevExpress.XtraGrid.GridControl gc_Shop;
        private DevExpress.XtraGrid.Views.Grid.GridView gv_Shop;
        private DevExpress.XtraGrid.GridControl gc_ChatNo;
        private DevExpress.XtraGrid.Views.Grid.GridView gv_ChatNo;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBox3;
        /// <summary>
        /// The first visible project column.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PROJECT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ONLINE_SHOP_NAME;
        /// <summary>
        /// Binds the shop row's REAMRK field and shows it as a remark column at visible index 3,
        /// between shop type and seller nick.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REAMRK;
        /// <summary>
        /// The project remark column, bound to REMARK.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REMARK;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_MANAGER_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_DIRECTOR_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_ADDR;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_CUST_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_CUST_TEL;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_CUST_QQ;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_CUST_ALIWW;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_BEGIN_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PJ_END_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ONLINE_SHOP_SHORT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_NICK;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_TITLE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ONLINE_SHOP_DESC;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_BULLETIN;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SELLER_ADDR;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SELLER_POST_CODE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SELLER_TEL;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SELLER_MOBILE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SELLER_REMARK;
        /// <summary>
        /// Shown only from gc_Shop_MouseClick, for right-clicks on shop data cells.
        /// </summary>
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip2;
        private System.Windows.Forms.ToolStripMenuItem tsmi_CopyShop;
        /// <summary>
        /// Shown only from gc_ChatNo_MouseClick, for right-clicks on chat-number data cells.
        /// </summary>
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip3;
        private System.Windows.Forms.ToolStripMenuItem tsmi_CopyChatNo;
        /// <summary>
        /// Hidden column. Handlers still read PROJECT_GUID from the focused row by field name,
        /// because GetRowCellValue takes the data field, not the visible column.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_PROJECT_GUID;
        /// <summary>
        /// Hidden column. Its ONLINE_SHOP_GUID value keys the chat-number lookups and shop edits.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ONLINE_SHOP_GUID;
        /// <summary>
        /// Hidden column. Modify and delete read CHAT_NO_GUID from it to load or remove a chat
        /// number.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CHAT_NO_GUID;
        /// <summary>
        /// Its caption is rewritten at run time to name the focused shop, and reset when no shop is
        /// focused.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CHAT_NO;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CHAT_REMARK;
        /// <summary>
        /// Three tabs: shops with their chat numbers, shifts, and employees. The bind methods
        /// rewrite each tab caption to include the focused project's name.
        /// </summary>
        private DevExpress.XtraTab.XtraTabControl xtraTabControl1;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage1;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage2;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage3;
        /// <summary>
        /// Splits the first tab, with the shop grid on the left at 800 pixels and the chat-number
        /// grid on the right.
        /// </summary>
        private DevExpress.XtraEditors.SplitContainerControl splitContainerControl2;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_AddShop;
        private DevExpress.XtraEditors.SimpleButton btn_ModifyShop;
        private DevExpress.XtraEditors.SimpleButton btn_DeleteShop;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel2;
        private DevExpress.XtraEditors.SimpleButton btn_AddChatNo;
        private DevExpress.XtraEditors.SimpleButton btn_ModifyChatNo;
        private DevExpress.XtraEditors.SimpleButton btn_DeleteChatNo;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel4;
        private DevExpress.XtraEditors.SimpleButton btn_ChooseShift;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel5;
        private DevExpress.XtraEditors.SimpleButton btn_ChooseEmp;
        /// <summary>
        /// Lists the shifts linked to the focused project. It has no add or modify editor; links
        /// are added through the shift chooser.
        /// </summary>
        private DevExpress.XtraGrid.GridControl gc_Shift;
        /// <summary>
        /// Multi-select is on, but btn_DeleteShift_Click removes only the focused row.
        /// </summary>
        private DevExpress.XtraGrid.Views.Grid.GridView gv_Shift;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_NAME;
        /// <summary>
        /// BEGIN_TIME and END_TIME are shown with the HH:mm:ss format, so the date part of the
        /// stored value is not displayed.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_BEGIN_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_END_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CITY_CODE;
        /// <summary>
        /// The shift remark column, bound to REMARK.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBox2;
        /// <summary>
        /// Has gv_Emp as its main view and gridView3 as a second view in its collection. Only
        /// gv_Emp has columns and handlers.
        /// </summary>
        private DevExpress.XtraGrid.GridControl gc_Emp;
        /// <summary>
        /// Multi-select is on, but btn_DeleteEmp_Click removes only the focused row.
        /// </summary>
        private DevExpress.XtraGrid.Views.Grid.GridView gv_Emp;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SEX;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_CODE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ID_CARD;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_DEPT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_POSITION_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_BIRTHDAY;
        /// <summary>
        /// Shows the employee's CITY_CODE.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView3;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ONLINE_SHOP_TYPE_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ONLINE_SHOP_TYPE_NAME;
        private DevExpress.XtraEditors.SimpleButton btn_DeleteShift;
        private DevExpress.XtraEditors.SimpleButton btn_DeleteEmp;
        private DevExpress.XtraEditors.PanelControl panelControl1;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel3;
        private DevExpress.XtraEditors.SimpleButton btn_AddProject;
        private DevExpress.XtraEditors.SimpleButton btn_ModifyProject;
        private DevExpress.XtraEditors.SimpleButton btn_DeleteProject;

        //条件
        Hashtable ConditionHashtable = new Hashtable();

        //日志记录
        private LogList LogLst = new LogList();

        /// <summary>
        /// Builds the controls and wires the Load handler, then seeds LogLst with a single entry
        /// keyed 可用标识 holding "Y". The project and shop delete handlers later set that entry's
        /// NewValue to the record's USE_YN. They append its GetLogStr text to the log content only
        /// when IsValueChanged reports a change.
        /// </summary>
        public U_SCHEDULECONFIG()
        {
            InitializeComponent();
            //设定日志内容
            this.LogLst.Add(new LogStruct("可用标识", "Y"));
        }

        /// <summary>
        /// Disposes the components container, which owns ic_large and the three context menus. The
        /// docked child controls are disposed by base.Dispose as members of the control tree.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer-generated layout. Every BeginInit and SuspendLayout near the top is paired with
        /// an EndInit or ResumeLayout at the bottom, so property values are applied in one batch.
        /// The tree is: rbc_menu on top, then splitContainerControl1 with panelControl1 (gc_Project
        /// plus a bottom button strip) over xtraTabControl1. The three tabs each pair a grid with a
        /// bottom FlowLayoutPanel of buttons, and the first tab splits shops from chat numbers.
        /// Every event handler below is hooked up here.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(U_SCHEDULECONFIG));
            this.rbc_menu = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.ic_large = new DevExpress.Utils.ImageCollection(this.components);
            this.bbi_Refresh = new DevExpress.XtraBars.BarButtonItem();
            this.btn_upd = new DevExpress.XtraBars.BarButtonItem();
            this.btn_del = new DevExpress.XtraBars.BarButtonItem();
            this.btn_qry = new DevExpress.XtraBars.BarButtonItem();
            this.btn_appr = new DevExpress.XtraBars.BarButtonItem();
            this.btn_end = new DevExpress.XtraBars.BarButtonItem();
            this.btn_reset = new DevExpress.XtraBars.BarButtonItem();
            this.barStaticItem2 = new DevExpress.XtraBars.BarStaticItem();
            this.btn_exception = new DevExpress.XtraBars.BarButtonItem();
            this.barStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            this.barButtonItem3 = new DevExpress.XtraBars.BarButtonItem();
            this.barStaticItem3 = new DevExpress.XtraBars.BarStaticItem();
            this.barStaticItem4 = new DevExpress.XtraBars.BarStaticItem();
            this.barEditItem2 = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemDateEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            this.barEditItem1 = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemDateEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            this.barButtonItem4 = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Close = new DevExpress.XtraBars.BarButtonItem();
            this.barEditItem3 = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemDateEdit5 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            this.barEditItem4 = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemDateEdit6 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            this.ribbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.repositoryItemDateEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            this.repositoryItemDateEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            this.cob_PURC_TYPE_GUID = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.repositoryItemTextEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit6 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit7 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit8 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit5 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTimeEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit();
            this.splitContainerControl1 = new DevExpress.XtraEditors.SplitContainerControl();
            this.panelControl1 = new DevExpress.XtraEditors.PanelControl();
            this.gc_Project = new DevExpress.XtraGrid.GridControl();
            this.gv_Project = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_PROJECT_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PROJECT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_MANAGER_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_DIRECTOR_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_ADDR = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_CUST_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_CUST_TEL = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_CUST_QQ = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_CUST_ALIWW = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_BEGIN_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_PJ_END_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemImageComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.flowLayoutPanel3 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_AddProject = new DevExpress.XtraEditors.SimpleButton();
            this.btn_ModifyProject = new DevExpress.XtraEditors.SimpleButton();
            this.btn_DeleteProject = new DevExpress.XtraEditors.SimpleButton();
            this.xtraTabControl1 = new DevExpress.XtraTab.XtraTabControl();
            this.xtraTabPage1 = new DevExpress.XtraTab.XtraTabPage();
            this.splitContainerControl2 = new DevExpress.XtraEditors.SplitContainerControl();
            this.gc_Shop = new DevExpress.XtraGrid.GridControl();
            this.gv_Shop = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_ONLINE_SHOP_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ONLINE_SHOP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ONLINE_SHOP_SHORT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ONLINE_SHOP_TYPE_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ONLINE_SHOP_TYPE_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_NICK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_TITLE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ONLINE_SHOP_DESC = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_BULLETIN = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SELLER_ADDR = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SELLER_POST_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SELLER_TEL = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SELLER_MOBILE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SELLER_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REAMRK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_AddShop = new DevExpress.XtraEditors.SimpleButton();
            this.btn_ModifyShop = new DevExpress.XtraEditors.SimpleButton();
            this.btn_DeleteShop = new DevExpress.XtraEditors.SimpleButton();
            this.gc_ChatNo = new DevExpress.XtraGrid.GridControl();
            this.gv_ChatNo = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_CHAT_NO_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_CHAT_NO = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_CHAT_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemImageComboBox3 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.flowLayoutPanel2 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_AddChatNo = new DevExpress.XtraEditors.SimpleButton();
            this.btn_ModifyChatNo = new DevExpress.XtraEditors.SimpleButton();
            this.btn_DeleteChatNo = new DevExpress.XtraEditors.SimpleButton();
            this.xtraTabPage2 = new DevExpress.XtraTab.XtraTabPage();
            this.gc_Shift = new DevExpress.XtraGrid.GridControl();
            this.gv_Shift = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_SHIFT_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_BEGIN_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_END_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_CITY_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemImageComboBox2 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.flowLayoutPanel4 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ChooseShift = new DevExpress.XtraEditors.SimpleButton();
            this.btn_DeleteShift = new DevExpress.XtraEditors.SimpleButton();
            this.xtraTabPage3 = new DevExpress.XtraTab.XtraTabPage();
            this.gc_Emp = new DevExpress.XtraGrid.GridControl();
            this.gv_Emp = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_EMP_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SEX = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_EMP_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ID_CARD = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_DEPT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_POSITION_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_BIRTHDAY = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridView3 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.flowLayoutPanel5 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ChooseEmp = new DevExpress.XtraEditors.SimpleButton();
            this.btn_DeleteEmp = new DevExpress.XtraEditors.SimpleButton();
            this.barButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            this.btn_close = new DevExpress.XtraBars.BarButtonItem();
            this.btn_add = new DevExpress.XtraBars.BarButtonItem();
            this.ribbonPageGroup3 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmi_CopyProject = new System.Windows.Forms.ToolStripMenuItem();
            this.barButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
            this.gridColumn19 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn18 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn16 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.contextMenuStrip2 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmi_CopyShop = new System.Windows.Forms.ToolStripMenuItem();
            this.contextMenuStrip3 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmi_CopyChatNo = new System.Windows.Forms.ToolStripMenuItem();
            ((System.ComponentModel.ISupportInitialize)(this.rbc_menu)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit3.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit4.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit5.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit6.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit1.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit2.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cob_PURC_TYPE_GUID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1)).BeginInit();
            this.splitContainerControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).BeginInit();
            this.panelControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gc_Project)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Project)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).BeginInit();
            this.flowLayoutPanel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).BeginInit();
            this.xtraTabControl1.SuspendLayout();
            this.xtraTabPage1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl2)).BeginInit();
            this.splitContainerControl2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gc_Shop)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Shop)).BeginInit();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gc_ChatNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_ChatNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox3)).BeginInit();
            this.flowLayoutPanel2.SuspendLayout();
            this.xtraTabPage2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gc_Shift)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Shift)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox2)).BeginInit();
            this.flowLayoutPanel4.SuspendLayout();
            this.xtraTabPage3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gc_Emp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Emp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView3)).BeginInit();
            this.flowLayoutPanel5.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).BeginInit();
            this.contextMenuStrip2.SuspendLayout();
            this.contextMenuStrip3.SuspendLayout();
            this.SuspendLayout();
            // 
            // rbc_menu
            // 
            this.rbc_menu.ApplicationButtonText = null;
            this.rbc_menu.ExpandCollapseItem.Id = 0;
            this.rbc_menu.ExpandCollapseItem.Name = "";
            this.rbc_menu.ExpandCollapseItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText;
            this.rbc_menu.Images = this.ic_large;
            this.rbc_menu.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.rbc_menu.ExpandCollapseItem,
            this.bbi_Refresh,
            this.btn_upd,
            this.btn_del,
            this.btn_qry,
            this.btn_appr,
            this.btn_end,
            this.btn_reset,
            this.barStaticItem2,
            this.btn_exception,
            this.barStaticItem1,
            this.barButtonItem3,
            this.barStaticItem3,
            this.barStaticItem4,
            this.barEditItem2,
            this.barEditItem1,
            this.barButtonItem4,
            this.bbi_Close,
            this.barEditItem3,
            this.barEditItem4});
            this.rbc_menu.LargeImages = this.ic_large;
            this.rbc_menu.Location = new System.Drawing.Point(0, 0);
            this.rbc_menu.MaxItemId = 137;
            this.rbc_menu.Name = "rbc_menu";
            this.rbc_menu.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.ribbonPage1});
            this.rbc_menu.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemDateEdit1,
            this.repositoryItemDateEdit2,
            this.cob_PURC_TYPE_GUID,
            this.repositoryItemTextEdit1,
            this.repositoryItemTextEdit2,
            this.repositoryItemTextEdit3,
            this.repositoryItemTextEdit4,
            this.repositoryItemTextEdit6,
            this.repositoryItemTextEdit7,
            this.repositoryItemTextEdit8,
            this.repositoryItemTextEdit5,
            this.repositoryItemTimeEdit1,
            this.repositoryItemDateEdit3,
            this.repositoryItemDateEdit4,
            this.repositoryItemDateEdit5,
            this.repositoryItemDateEdit6});
            this.rbc_menu.SelectedPage = this.ribbonPage1;
            this.rbc_menu.Size = new System.Drawing.Size(1223, 119);
            this.rbc_menu.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden;
            this.rbc_menu.Click += new System.EventHandler(this.rbc_menu_Click);
            // 
            // ic_large
            // 
            this.ic_large.ImageSize = new System.Drawing.Size(32, 32);
            this.ic_large.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("ic_large.ImageStream")));
            this.ic_large.Images.SetKeyName(0, "0-关闭30.png");
            this.ic_large.Images.SetKeyName(1, "1-刷新30.png");
            this.ic_large.Images.SetKeyName(2, "2-新增30.png");
            this.ic_large.Images.SetKeyName(3, "3-修改30.png");
            this.ic_large.Images.SetKeyName(4, "4-修改收货信息30.png");
            this.ic_large.Images.SetKeyName(5, "5-作废30.png");
            this.ic_large.Images.SetKeyName(6, "6-取消作废30.png");
            this.ic_large.Images.SetKeyName(7, "7-合并30.png");
            this.ic_large.Images.SetKeyName(8, "8-取消合并30.png");
            this.ic_large.Images.SetKeyName(9, "9-拆分30.png");
            this.ic_large.Images.SetKeyName(10, "10-取消拆分30.png");
            this.ic_large.Images.SetKeyName(11, "11-下载30.png");
            this.ic_large.Images.SetKeyName(12, "12-客审30.png");
            this.ic_large.Images.SetKeyName(13, "13-取消客审30.png");
            this.ic_large.Images.SetKeyName(14, "14-财审30.png");
            this.ic_large.Images.SetKeyName(15, "15-终结30.png");
            this.ic_large.Images.SetKeyName(16, "16-单据30.png");
            this.ic_large.Images.SetKeyName(17, "17-转售后事件30.png");
            this.ic_large.Images.SetKeyName(18, "18-转入问题单30.png");
            this.ic_large.Images.SetKeyName(19, "19-转出问题单30.png");
            this.ic_large.Images.SetKeyName(20, "20-搜索30.png");
            this.ic_large.Images.SetKeyName(21, "21-重置30.png");
            this.ic_large.Images.SetKeyName(22, "22-已完成30.png");
            this.ic_large.Images.SetKeyName(23, "23-已归档30.png");
            this.ic_large.Images.SetKeyName(24, "24-已废弃30.png");
            this.ic_large.Images.SetKeyName(25, "变更成本.png");
            this.ic_large.Images.SetKeyName(26, "样品异常.png");
            this.ic_large.Images.SetKeyName(27, "返还.png");
            this.ic_large.Images.SetKeyName(28, "借用.png");
            this.ic_large.Images.SetKeyName(29, "退回供应商.png");
            // 
            // bbi_Refresh
            // 
            this.bbi_Refresh.Caption = "刷新";
            this.bbi_Refresh.Id = 1;
            this.bbi_Refresh.LargeImageIndex = 1;
            this.bbi_Refresh.Name = "bbi_Refresh";
            this.bbi_Refresh.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Refresh_ItemClick);
            // 
            // btn_upd
            // 
            this.btn_upd.Caption = "修改";
            this.btn_upd.Id = 6;
            this.btn_upd.LargeImageIndex = 3;
            this.btn_upd.Name = "btn_upd";
            // 
            // btn_del
            // 
            this.btn_del.Caption = "删除";
            this.btn_del.Id = 7;
            this.btn_del.LargeImageIndex = 5;
            this.btn_del.Name = "btn_del";
            // 
            // btn_qry
            // 
            this.btn_qry.Caption = "查询";
            this.btn_qry.Id = 18;
            this.btn_qry.LargeImageIndex = 20;
            this.btn_qry.Name = "btn_qry";
            // 
            // btn_appr
            // 
            this.btn_appr.Caption = "审核";
            this.btn_appr.Id = 33;
            this.btn_appr.LargeImageIndex = 12;
            this.btn_appr.Name = "btn_appr";
            // 
            // btn_end
            // 
            this.btn_end.Caption = "完成";
            this.btn_end.Id = 44;
            this.btn_end.LargeImageIndex = 22;
            this.btn_end.Name = "btn_end";
            // 
            // btn_reset
            // 
            this.btn_reset.Caption = "重置";
            this.btn_reset.Id = 45;
            this.btn_reset.LargeImageIndex = 21;
            this.btn_reset.Name = "btn_reset";
            // 
            // barStaticItem2
            // 
            this.barStaticItem2.Id = 109;
            this.barStaticItem2.Name = "barStaticItem2";
            this.barStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // btn_exception
            // 
            this.btn_exception.Caption = "返还";
            this.btn_exception.Id = 113;
            this.btn_exception.LargeImageIndex = 27;
            this.btn_exception.Name = "btn_exception";
            // 
            // barStaticItem1
            // 
            this.barStaticItem1.Id = 119;
            this.barStaticItem1.Name = "barStaticItem1";
            this.barStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // barButtonItem3
            // 
            this.barButtonItem3.Caption = "审核";
            this.barButtonItem3.Id = 125;
            this.barButtonItem3.LargeImageIndex = 12;
            this.barButtonItem3.Name = "barButtonItem3";
            // 
            // barStaticItem3
            // 
            this.barStaticItem3.Caption = "年";
            this.barStaticItem3.Id = 126;
            this.barStaticItem3.Name = "barStaticItem3";
            this.barStaticItem3.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // barStaticItem4
            // 
            this.barStaticItem4.Caption = "月";
            this.barStaticItem4.Id = 127;
            this.barStaticItem4.Name = "barStaticItem4";
            this.barStaticItem4.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // barEditItem2
            // 
            this.barEditItem2.Caption = "barEditItem2";
            this.barEditItem2.Edit = this.repositoryItemDateEdit3;
            this.barEditItem2.Id = 130;
            this.barEditItem2.Name = "barEditItem2";
            // 
            // repositoryItemDateEdit3
            // 
            this.repositoryItemDateEdit3.AutoHeight = false;
            this.repositoryItemDateEdit3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemDateEdit3.Name = "repositoryItemDateEdit3";
            this.repositoryItemDateEdit3.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            // 
            // barEditItem1
            // 
            this.barEditItem1.Caption = "barEditItem1";
            this.barEditItem1.Edit = this.repositoryItemDateEdit4;
            this.barEditItem1.Id = 131;
            this.barEditItem1.Name = "barEditItem1";
            // 
            // repositoryItemDateEdit4
            // 
            this.repositoryItemDateEdit4.AutoHeight = false;
            this.repositoryItemDateEdit4.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemDateEdit4.Name = "repositoryItemDateEdit4";
            this.repositoryItemDateEdit4.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            // 
            // barButtonItem4
            // 
            this.barButtonItem4.Caption = "添加";
            this.barButtonItem4.Id = 132;
            this.barButtonItem4.LargeImageIndex = 2;
            this.barButtonItem4.Name = "barButtonItem4";
            // 
            // bbi_Close
            // 
            this.bbi_Close.Caption = "关闭";
            this.bbi_Close.Id = 133;
            this.bbi_Close.LargeImageIndex = 0;
            this.bbi_Close.Name = "bbi_Close";
            this.bbi_Close.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Close_ItemClick);
            // 
            // barEditItem3
            // 
            this.barEditItem3.Caption = "年";
            this.barEditItem3.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.barEditItem3.Edit = this.repositoryItemDateEdit5;
            this.barEditItem3.Id = 135;
            this.barEditItem3.Name = "barEditItem3";
            // 
            // repositoryItemDateEdit5
            // 
            this.repositoryItemDateEdit5.AutoHeight = false;
            this.repositoryItemDateEdit5.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemDateEdit5.Name = "repositoryItemDateEdit5";
            this.repositoryItemDateEdit5.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            // 
            // barEditItem4
            // 
            this.barEditItem4.Caption = "周次";
            this.barEditItem4.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.barEditItem4.Edit = this.repositoryItemDateEdit6;
            this.barEditItem4.Id = 136;
            this.barEditItem4.Name = "barEditItem4";
            // 
            // repositoryItemDateEdit6
            // 
            this.repositoryItemDateEdit6.AutoHeight = false;
            this.repositoryItemDateEdit6.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemDateEdit6.Name = "repositoryItemDateEdit6";
            this.repositoryItemDateEdit6.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            // 
            // ribbonPage1
            // 
            this.ribbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.ribbonPageGroup1});
            this.ribbonPage1.Name = "ribbonPage1";
            this.ribbonPage1.Text = "操作(F3)";
            // 
            // ribbonPageGroup1
            // 
            this.ribbonPageGroup1.ItemLinks.Add(this.bbi_Close);
            this.ribbonPageGroup1.ItemLinks.Add(this.bbi_Refresh);
            this.ribbonPageGroup1.Name = "ribbonPageGroup1";
            this.ribbonPageGroup1.ShowCaptionButton = false;
            this.ribbonPageGroup1.Text = "常用";
            // 
            // repositoryItemDateEdit1
            // 
            this.repositoryItemDateEdit1.AutoHeight = false;
            this.repositoryItemDateEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemDateEdit1.Name = "repositoryItemDateEdit1";
            this.repositoryItemDateEdit1.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            // 
            // repositoryItemDateEdit2
            // 
            this.repositoryItemDateEdit2.AutoHeight = false;
            this.repositoryItemDateEdit2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemDateEdit2.Name = "repositoryItemDateEdit2";
            this.repositoryItemDateEdit2.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            // 
            // cob_PURC_TYPE_GUID
            // 
            this.cob_PURC_TYPE_GUID.AutoHeight = false;
            this.cob_PURC_TYPE_GUID.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cob_PURC_TYPE_GUID.Name = "cob_PURC_TYPE_GUID";
            this.cob_PURC_TYPE_GUID.NullText = "";
            // 
            // repositoryItemTextEdit1
            // 
            this.repositoryItemTextEdit1.AutoHeight = false;
            this.repositoryItemTextEdit1.Name = "repositoryItemTextEdit1";
            // 
            // repositoryItemTextEdit2
            // 
            this.repositoryItemTextEdit2.AutoHeight = false;
            this.repositoryItemTextEdit2.Name = "repositoryItemTextEdit2";
            // 
            // repositoryItemTextEdit3
            // 
            this.repositoryItemTextEdit3.AutoHeight = false;
            this.repositoryItemTextEdit3.Name = "repositoryItemTextEdit3";
            // 
            // repositoryItemTextEdit4
            // 
            this.repositoryItemTextEdit4.AutoHeight = false;
            this.repositoryItemTextEdit4.Name = "repositoryItemTextEdit4";
            // 
            // repositoryItemTextEdit6
            // 
            this.repositoryItemTextEdit6.AutoHeight = false;
            this.repositoryItemTextEdit6.Name = "repositoryItemTextEdit6";
            // 
            // repositoryItemTextEdit7
            // 
            this.repositoryItemTextEdit7.AutoHeight = false;
            this.repositoryItemTextEdit7.Name = "repositoryItemTextEdit7";
            // 
            // repositoryItemTextEdit8
            // 
            this.repositoryItemTextEdit8.AutoHeight = false;
            this.repositoryItemTextEdit8.Name = "repositoryItemTextEdit8";
            // 
            // repositoryItemTextEdit5
            // 
            this.repositoryItemTextEdit5.AutoHeight = false;
            this.repositoryItemTextEdit5.Name = "repositoryItemTextEdit5";
            // 
            // repositoryItemTimeEdit1
            // 
            this.repositoryItemTimeEdit1.AutoHeight = false;
            this.repositoryItemTimeEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repositoryItemTimeEdit1.Name = "repositoryItemTimeEdit1";
            // 
            // splitContainerControl1
            // 
            this.splitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.splitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2;
            this.splitContainerControl1.Horizontal = false;
            this.splitContainerControl1.Location = new System.Drawing.Point(0, 119);
            this.splitContainerControl1.Name = "splitContainerControl1";
            this.splitContainerControl1.Panel1.Controls.Add(this.panelControl1);
            this.splitContainerControl1.Panel1.Text = "Panel1";
            this.splitContainerControl1.Panel2.Controls.Add(this.xtraTabControl1);
            this.splitContainerControl1.Panel2.Text = "Panel2";
            this.splitContainerControl1.Size = new System.Drawing.Size(1223, 542);
            this.splitContainerControl1.SplitterPosition = 312;
            this.splitContainerControl1.TabIndex = 9;
            this.splitContainerControl1.Text = "splitContainerControl1";
            // 
            // panelControl1
            // 
            this.panelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.panelControl1.Controls.Add(this.gc_Project);
            this.panelControl1.Controls.Add(this.flowLayoutPanel3);
            this.panelControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelControl1.Location = new System.Drawing.Point(0, 0);
            this.panelControl1.Name = "panelControl1";
            this.panelControl1.Size = new System.Drawing.Size(1223, 224);
            this.panelControl1.TabIndex = 26;
            // 
            // gc_Project
            // 
            this.gc_Project.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gc_Project.Location = new System.Drawing.Point(0, 0);
            this.gc_Project.MainView = this.gv_Project;
            this.gc_Project.Name = "gc_Project";
            this.gc_Project.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemImageComboBox1});
            this.gc_Project.Size = new System.Drawing.Size(1223, 194);
            this.gc_Project.TabIndex = 0;
            this.gc_Project.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gv_Project});
            this.gc_Project.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.gc_Project_MouseDoubleClick);
            this.gc_Project.MouseClick += new System.Windows.Forms.MouseEventHandler(this.gc_Project_MouseClick);
            // 
            // gv_Project
            // 
            this.gv_Project.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.gv_Project.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_PROJECT_GUID,
            this.gridColumn_PROJECT_NAME,
            this.gridColumn_PJ_MANAGER_NAME,
            this.gridColumn_PJ_DIRECTOR_NAME,
            this.gridColumn_PJ_ADDR,
            this.gridColumn_PJ_CUST_NAME,
            this.gridColumn_PJ_CUST_TEL,
            this.gridColumn_PJ_CUST_QQ,
            this.gridColumn_PJ_CUST_ALIWW,
            this.gridColumn_PJ_BEGIN_TIME,
            this.gridColumn_PJ_END_TIME,
            this.gridColumn_REMARK});
            this.gv_Project.CustomizationFormBounds = new System.Drawing.Rectangle(679, 381, 208, 177);
            this.gv_Project.GridControl = this.gc_Project;
            this.gv_Project.Name = "gv_Project";
            this.gv_Project.OptionsBehavior.Editable = false;
            this.gv_Project.OptionsView.ColumnAutoWidth = false;
            this.gv_Project.OptionsView.ShowAutoFilterRow = true;
            this.gv_Project.OptionsView.ShowGroupPanel = false;
            this.gv_Project.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gv_Project_FocusedRowChanged);
            // 
            // gridColumn_PROJECT_GUID
            // 
            this.gridColumn_PROJECT_GUID.Caption = "项目编号";
            this.gridColumn_PROJECT_GUID.FieldName = "PROJECT_GUID";
            this.gridColumn_PROJECT_GUID.MinWidth = 90;
            this.gridColumn_PROJECT_GUID.Name = "gridColumn_PROJECT_GUID";
            this.gridColumn_PROJECT_GUID.Width = 90;
            // 
            // gridColumn_PROJECT_NAME
            // 
            this.gridColumn_PROJECT_NAME.Caption = "项目名称";
            this.gridColumn_PROJECT_NAME.FieldName = "PROJECT_NAME";
            this.gridColumn_PROJECT_NAME.MinWidth = 90;
            this.gridColumn_PROJECT_NAME.Name = "gridColumn_PROJECT_NAME";
            this.gridColumn_PROJECT_NAME.Visible = true;
            this.gridColumn_PROJECT_NAME.VisibleIndex = 0;
            this.gridColumn_PROJECT_NAME.Width = 90;
            // 
            // gridColumn_PJ_MANAGER_NAME
            // 
            this.gridColumn_PJ_MANAGER_NAME.Caption = "项目经理";
            this.gridColumn_PJ_MANAGER_NAME.FieldName = "PJ_MANAGER_NAME";
            this.gridColumn_PJ_MANAGER_NAME.MinWidth = 90;
            this.gridColumn_PJ_MANAGER_NAME.Name = "gridColumn_PJ_MANAGER_NAME";
            this.gridColumn_PJ_MANAGER_NAME.Visible = true;
            this.gridColumn_PJ_MANAGER_NAME.VisibleIndex = 1;
            this.gridColumn_PJ_MANAGER_NAME.Width = 90;
            // 
            // gridColumn_PJ_DIRECTOR_NAME
            // 
            this.gridColumn_PJ_DIRECTOR_NAME.Caption = "项目总监";
            this.gridColumn_PJ_DIRECTOR_NAME.FieldName = "PJ_DIRECTOR_NAME";
            this.gridColumn_PJ_DIRECTOR_NAME.MinWidth = 90;
            this.gridColumn_PJ_DIRECTOR_NAME.Name = "gridColumn_PJ_DIRECTOR_NAME";
            this.gridColumn_PJ_DIRECTOR_NAME.Visible = true;
            this.gridColumn_PJ_DIRECTOR_NAME.VisibleIndex = 2;
            this.gridColumn_PJ_DIRECTOR_NAME.Width = 90;
            // 
            // gridColumn_PJ_ADDR
            // 
            this.gridColumn_PJ_ADDR.Caption = "项目地址";
            this.gridColumn_PJ_ADDR.FieldName = "PJ_ADDR";
            this.gridColumn_PJ_ADDR.MinWidth = 90;
            this.gridColumn_PJ_ADDR.Name = "gridColumn_PJ_ADDR";
            this.gridColumn_PJ_ADDR.Visible = true;
            this.gridColumn_PJ_ADDR.VisibleIndex = 3;
            this.gridColumn_PJ_ADDR.Width = 90;
            // 
            // gridColumn_PJ_CUST_NAME
            // 
            this.gridColumn_PJ_CUST_NAME.Caption = "项目客户联系人";
            this.gridColumn_PJ_CUST_NAME.FieldName = "PJ_CUST_NAME";
            this.gridColumn_PJ_CUST_NAME.MinWidth = 130;
            this.gridColumn_PJ_CUST_NAME.Name = "gridColumn_PJ_CUST_NAME";
            this.gridColumn_PJ_CUST_NAME.Visible = true;
            this.gridColumn_PJ_CUST_NAME.VisibleIndex = 4;
            this.gridColumn_PJ_CUST_NAME.Width = 130;
            // 
            // gridColumn_PJ_CUST_TEL
            // 
            this.gridColumn_PJ_CUST_TEL.Caption = "项目客户电话";
            this.gridColumn_PJ_CUST_TEL.FieldName = "PJ_CUST_TEL";
            this.gridColumn_PJ_CUST_TEL.MinWidth = 130;
            this.gridColumn_PJ_CUST_TEL.Name = "gridColumn_PJ_CUST_TEL";
            this.gridColumn_PJ_CUST_TEL.Visible = true;
            this.gridColumn_PJ_CUST_TEL.VisibleIndex = 5;
            this.gridColumn_PJ_CUST_TEL.Width = 130;
            // 
            // gridColumn_PJ_CUST_QQ
            // 
            this.gridColumn_PJ_CUST_QQ.Caption = "项目客户QQ";
            this.gridColumn_PJ_CUST_QQ.FieldName = "PJ_CUST_QQ";
            this.gridColumn_PJ_CUST_QQ.MinWidth = 90;
            this.gridColumn_PJ_CUST_QQ.Name = "gridColumn_PJ_CUST_QQ";
            this.gridColumn_PJ_CUST_QQ.Visible = true;
            this.gridColumn_PJ_CUST_QQ.VisibleIndex = 6;
            this.gridColumn_PJ_CUST_QQ.Width = 90;
            // 
            // gridColumn_PJ_CUST_ALIWW
            // 
            this.gridColumn_PJ_CUST_ALIWW.Caption = "项目客户旺旺";
            this.gridColumn_PJ_CUST_ALIWW.FieldName = "PJ_CUST_ALIWW";
            this.gridColumn_PJ_CUST_ALIWW.MinWidth = 90;
            this.gridColumn_PJ_CUST_ALIWW.Name = "gridColumn_PJ_CUST_ALIWW";
            this.gridColumn_PJ_CUST_ALIWW.Visible = true;
            this.gridColumn_PJ_CUST_ALIWW.VisibleIndex = 7;
            this.gridColumn_PJ_CUST_ALIWW.Width = 90;
            // 
            // gridColumn_PJ_BEGIN_TIME
            // 
            this.gridColumn_PJ_BEGIN_TIME.Caption = "项目启动时间";
            this.gridColumn_PJ_BEGIN_TIME.FieldName = "PJ_BEGIN_TIME";
            this.gridColumn_PJ_BEGIN_TIME.MinWidth = 90;
            this.gridColumn_PJ_BEGIN_TIME.Name = "gridColumn_PJ_BEGIN_TIME";
            this.gridColumn_PJ_BEGIN_TIME.Visible = true;
            this.gridColumn_PJ_BEGIN_TIME.VisibleIndex = 8;
            this.gridColumn_PJ_BEGIN_TIME.Width = 90;
            // 
            // gridColumn_PJ_END_TIME
            // 
            this.gridColumn_PJ_END_TIME.Caption = "项目终止时间";
            this.gridColumn_PJ_END_TIME.FieldName = "PJ_END_TIME";
            this.gridColumn_PJ_END_TIME.MinWidth = 90;
            this.gridColumn_PJ_END_TIME.Name = "gridColumn_PJ_END_TIME";
            this.gridColumn_PJ_END_TIME.Visible = true;
            this.gridColumn_PJ_END_TIME.VisibleIndex = 9;
            this.gridColumn_PJ_END_TIME.Width = 90;
            // 
            // gridColumn_REMARK
            // 
            this.gridColumn_REMARK.Caption = "备注";
            this.gridColumn_REMARK.FieldName = "REMARK";
            this.gridColumn_REMARK.MinWidth = 90;
            this.gridColumn_REMARK.Name = "gridColumn_REMARK";
            this.gridColumn_REMARK.Visible = true;
            this.gridColumn_REMARK.VisibleIndex = 10;
            this.gridColumn_REMARK.Width = 90;
            // 
            // repositoryItemImageComboBox1
            // 
            this.repositoryItemImageComboBox1.AutoHeight = false;
            this.repositoryItemImageComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemImageComboBox1.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.repositoryItemImageComboBox1.Name = "repositoryItemImageComboBox1";
            // 
            // flowLayoutPanel3
            // 
            this.flowLayoutPanel3.Controls.Add(this.btn_AddProject);
            this.flowLayoutPanel3.Controls.Add(this.btn_ModifyProject);
            this.flowLayoutPanel3.Controls.Add(this.btn_DeleteProject);
            this.flowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel3.Location = new System.Drawing.Point(0, 194);
            this.flowLayoutPanel3.Name = "flowLayoutPanel3";
            this.flowLayoutPanel3.Size = new System.Drawing.Size(1223, 30);
            this.flowLayoutPanel3.TabIndex = 26;
            // 
            // btn_AddProject
            // 
            this.btn_AddProject.Location = new System.Drawing.Point(3, 3);
            this.btn_AddProject.Name = "btn_AddProject";
            this.btn_AddProject.Size = new System.Drawing.Size(75, 23);
            this.btn_AddProject.TabIndex = 0;
            this.btn_AddProject.TabStop = false;
            this.btn_AddProject.Text = "新增";
            this.btn_AddProject.Click += new System.EventHandler(this.btn_AddProject_Click);
            // 
            // btn_ModifyProject
            // 
            this.btn_ModifyProject.Location = new System.Drawing.Point(84, 3);
            this.btn_ModifyProject.Name = "btn_ModifyProject";
            this.btn_ModifyProject.Size = new System.Drawing.Size(75, 23);
            this.btn_ModifyProject.TabIndex = 1;
            this.btn_ModifyProject.Text = "修改";
            this.btn_ModifyProject.Click += new System.EventHandler(this.btn_ModifyProject_Click);
            // 
            // btn_DeleteProject
            // 
            this.btn_DeleteProject.Location = new System.Drawing.Point(165, 3);
            this.btn_DeleteProject.Name = "btn_DeleteProject";
            this.btn_DeleteProject.Size = new System.Drawing.Size(75, 23);
            this.btn_DeleteProject.TabIndex = 2;
            this.btn_DeleteProject.Text = "删除";
            this.btn_DeleteProject.Click += new System.EventHandler(this.btn_DeleteProject_Click);
            // 
            // xtraTabControl1
            // 
            this.xtraTabControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.xtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.xtraTabControl1.Location = new System.Drawing.Point(0, 0);
            this.xtraTabControl1.Name = "xtraTabControl1";
            this.xtraTabControl1.SelectedTabPage = this.xtraTabPage1;
            this.xtraTabControl1.Size = new System.Drawing.Size(1223, 312);
            this.xtraTabControl1.TabIndex = 0;
            this.xtraTabControl1.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.xtraTabPage1,
            this.xtraTabPage2,
            this.xtraTabPage3});
            // 
            // xtraTabPage1
            // 
            this.xtraTabPage1.Controls.Add(this.splitContainerControl2);
            this.xtraTabPage1.Name = "xtraTabPage1";
            this.xtraTabPage1.Size = new System.Drawing.Size(1216, 282);
            this.xtraTabPage1.Text = "店铺及挂号";
            // 
            // splitContainerControl2
            // 
            this.splitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainerControl2.Location = new System.Drawing.Point(0, 0);
            this.splitContainerControl2.Name = "splitContainerControl2";
            this.splitContainerControl2.Panel1.Controls.Add(this.gc_Shop);
            this.splitContainerControl2.Panel1.Controls.Add(this.flowLayoutPanel1);
            this.splitContainerControl2.Panel1.Text = "Panel1";
            this.splitContainerControl2.Panel2.Controls.Add(this.gc_ChatNo);
            this.splitContainerControl2.Panel2.Controls.Add(this.flowLayoutPanel2);
            this.splitContainerControl2.Panel2.Text = "Panel2";
            this.splitContainerControl2.Size = new System.Drawing.Size(1216, 282);
            this.splitContainerControl2.SplitterPosition = 800;
            this.splitContainerControl2.TabIndex = 0;
            this.splitContainerControl2.Text = "splitContainerControl2";
            // 
            // gc_Shop
            // 
            this.gc_Shop.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gc_Shop.Location = new System.Drawing.Point(0, 0);
            this.gc_Shop.MainView = this.gv_Shop;
            this.gc_Shop.Name = "gc_Shop";
            this.gc_Shop.Size = new System.Drawing.Size(800, 252);
            this.gc_Shop.TabIndex = 0;
            this.gc_Shop.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gv_Shop});
            this.gc_Shop.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.gc_Shop_MouseDoubleClick);
            this.gc_Shop.MouseClick += new System.Windows.Forms.MouseEventHandler(this.gc_Shop_MouseClick);
            // 
            // gv_Shop
            // 
            this.gv_Shop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.gv_Shop.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_ONLINE_SHOP_GUID,
            this.gridColumn_ONLINE_SHOP_NAME,
            this.gridColumn_ONLINE_SHOP_SHORT_NAME,
            this.gridColumn_ONLINE_SHOP_TYPE_GUID,
            this.gridColumn_ONLINE_SHOP_TYPE_NAME,
            this.gridColumn_NICK,
            this.gridColumn_TITLE,
            this.gridColumn_ONLINE_SHOP_DESC,
            this.gridColumn_BULLETIN,
            this.gridColumn_SELLER_ADDR,
            this.gridColumn_SELLER_POST_CODE,
            this.gridColumn_SELLER_TEL,
            this.gridColumn_SELLER_MOBILE,
            this.gridColumn_SELLER_REMARK,
            this.gridColumn_REAMRK});
            this.gv_Shop.CustomizationFormBounds = new System.Drawing.Rectangle(679, 381, 208, 177);
            this.gv_Shop.GridControl = this.gc_Shop;
            this.gv_Shop.Name = "gv_Shop";
            this.gv_Shop.OptionsBehavior.Editable = false;
            this.gv_Shop.OptionsView.ColumnAutoWidth = false;
            this.gv_Shop.OptionsView.ShowAutoFilterRow = true;
            this.gv_Shop.OptionsView.ShowGroupPanel = false;
            this.gv_Shop.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gv_Shop_FocusedRowChanged);
            // 
            // gridColumn_ONLINE_SHOP_GUID
            // 
            this.gridColumn_ONLINE_SHOP_GUID.Caption = "店铺编号";
            this.gridColumn_ONLINE_SHOP_GUID.FieldName = "ONLINE_SHOP_GUID";
            this.gridColumn_ONLINE_SHOP_GUID.Name = "gridColumn_ONLINE_SHOP_GUID";
            // 
            // gridColumn_ONLINE_SHOP_NAME
            // 
            this.gridColumn_ONLINE_SHOP_NAME.Caption = "店铺名称";
            this.gridColumn_ONLINE_SHOP_NAME.FieldName = "ONLINE_SHOP_NAME";
            this.gridColumn_ONLINE_SHOP_NAME.Name = "gridColumn_ONLINE_SHOP_NAME";
            this.gridColumn_ONLINE_SHOP_NAME.Visible = true;
            this.gridColumn_ONLINE_SHOP_NAME.VisibleIndex = 0;
            this.gridColumn_ONLINE_SHOP_NAME.Width = 60;
            // 
            // gridColumn_ONLINE_SHOP_SHORT_NAME
            // 
            this.gridColumn_ONLINE_SHOP_SHORT_NAME.Caption = "店铺简称";
            this.gridColumn_ONLINE_SHOP_SHORT_NAME.FieldName = "ONLINE_SHOP_SHORT_NAME";
            this.gridColumn_ONLINE_SHOP_SHORT_NAME.Name = "gridColumn_ONLINE_SHOP_SHORT_NAME";
            this.gridColumn_ONLINE_SHOP_SHORT_NAME.Visible = true;
            this.gridColumn_ONLINE_SHOP_SHORT_NAME.VisibleIndex = 1;
            this.gridColumn_ONLINE_SHOP_SHORT_NAME.Width = 60;
            // 
            // gridColumn_ONLINE_SHOP_TYPE_GUID
            // 
            this.gridColumn_ONLINE_SHOP_TYPE_GUID.Caption = "店铺类型编号";
            this.gridColumn_ONLINE_SHOP_TYPE_GUID.FieldName = "ONLINE_SHOP_TYPE_GUID";
            this.gridColumn_ONLINE_SHOP_TYPE_GUID.Name = "gridColumn_ONLINE_SHOP_TYPE_GUID";
            // 
            // gridColumn_ONLINE_SHOP_TYPE_NAME
            // 
            this.gridColumn_ONLINE_SHOP_TYPE_NAME.Caption = "店铺类型";
            this.gridColumn_ONLINE_SHOP_TYPE_NAME.FieldName = "ONLINE_SHOP_TYPE_NAME";
            this.gridColumn_ONLINE_SHOP_TYPE_NAME.Name = "gridColumn_ONLINE_SHOP_TYPE_NAME";
            this.gridColumn_ONLINE_SHOP_TYPE_NAME.Visible = true;
            this.gridColumn_ONLINE_SHOP_TYPE_NAME.VisibleIndex = 2;
            // 
            // gridColumn_NICK
            // 
            this.gridColumn_NICK.Caption = "卖家昵称";
            this.gridColumn_NICK.FieldName = "NICK";
            this.gridColumn_NICK.Name = "gridColumn_NICK";
            this.gridColumn_NICK.Visible = true;
            this.gridColumn_NICK.VisibleIndex = 4;
            this.gridColumn_NICK.Width = 60;
            // 
            // gridColumn_TITLE
            // 
            this.gridColumn_TITLE.Caption = "店铺标题";
            this.gridColumn_TITLE.FieldName = "TITLE";
            this.gridColumn_TITLE.Name = "gridColumn_TITLE";
            this.gridColumn_TITLE.Visible = true;
            this.gridColumn_TITLE.VisibleIndex = 5;
            this.gridColumn_TITLE.Width = 60;
            // 
            // gridColumn_ONLINE_SHOP_DESC
            // 
            this.gridColumn_ONLINE_SHOP_DESC.Caption = "店铺介绍";
            this.gridColumn_ONLINE_SHOP_DESC.FieldName = "ONLINE_SHOP_DESC";
            this.gridColumn_ONLINE_SHOP_DESC.Name = "gridColumn_ONLINE_SHOP_DESC";
            this.gridColumn_ONLINE_SHOP_DESC.Visible = true;
            this.gridColumn_ONLINE_SHOP_DESC.VisibleIndex = 6;
            this.gridColumn_ONLINE_SHOP_DESC.Width = 60;
            // 
            // gridColumn_BULLETIN
            // 
            this.gridColumn_BULLETIN.Caption = "公告";
            this.gridColumn_BULLETIN.FieldName = "BULLETIN";
            this.gridColumn_BULLETIN.Name = "gridColumn_BULLETIN";
            this.gridColumn_BULLETIN.Visible = true;
            this.gridColumn_BULLETIN.VisibleIndex = 7;
            this.gridColumn_BULLETIN.Width = 36;
            // 
            // gridColumn_SELLER_ADDR
            // 
            this.gridColumn_SELLER_ADDR.Caption = "卖家地址";
            this.gridColumn_SELLER_ADDR.FieldName = "SELLER_ADDR";
            this.gridColumn_SELLER_ADDR.Name = "gridColumn_SELLER_ADDR";
            this.gridColumn_SELLER_ADDR.Visible = true;
            this.gridColumn_SELLER_ADDR.VisibleIndex = 8;
            this.gridColumn_SELLER_ADDR.Width = 60;
            // 
            // gridColumn_SELLER_POST_CODE
            // 
            this.gridColumn_SELLER_POST_CODE.Caption = "卖家邮编";
            this.gridColumn_SELLER_POST_CODE.FieldName = "SELLER_POST_CODE";
            this.gridColumn_SELLER_POST_CODE.Name = "gridColumn_SELLER_POST_CODE";
            this.gridColumn_SELLER_POST_CODE.Visible = true;
            this.gridColumn_SELLER_POST_CODE.VisibleIndex = 9;
            this.gridColumn_SELLER_POST_CODE.Width = 60;
            // 
            // gridColumn_SELLER_TEL
            // 
            this.gridColumn_SELLER_TEL.Caption = "卖家电话";
            this.gridColumn_SELLER_TEL.FieldName = "SELLER_TEL";
            this.gridColumn_SELLER_TEL.Name = "gridColumn_SELLER_TEL";
            this.gridColumn_SELLER_TEL.Visible = true;
            this.gridColumn_SELLER_TEL.VisibleIndex = 10;
            this.gridColumn_SELLER_TEL.Width = 60;
            // 
            // gridColumn_SELLER_MOBILE
            // 
            this.gridColumn_SELLER_MOBILE.Caption = "卖家手机号";
            this.gridColumn_SELLER_MOBILE.FieldName = "SELLER_MOBILE";
            this.gridColumn_SELLER_MOBILE.Name = "gridColumn_SELLER_MOBILE";
            this.gridColumn_SELLER_MOBILE.Visible = true;
            this.gridColumn_SELLER_MOBILE.VisibleIndex = 11;
            this.gridColumn_SELLER_MOBILE.Width = 72;
            // 
            // gridColumn_SELLER_REMARK
            // 
            this.gridColumn_SELLER_REMARK.Caption = "卖家发货备注";
            this.gridColumn_SELLER_REMARK.FieldName = "SELLER_REMARK";
            this.gridColumn_SELLER_REMARK.Name = "gridColumn_SELLER_REMARK";
            this.gridColumn_SELLER_REMARK.Visible = true;
            this.gridColumn_SELLER_REMARK.VisibleIndex = 12;
            this.gridColumn_SELLER_REMARK.Width = 84;
            // 
            // gridColumn_REAMRK
            // 
            this.gridColumn_REAMRK.Caption = "备注";
            this.gridColumn_REAMRK.FieldName = "REAMRK";
            this.gridColumn_REAMRK.Name = "gridColumn_REAMRK";
            this.gridColumn_REAMRK.Visible = true;
            this.gridColumn_REAMRK.VisibleIndex = 3;
            this.gridColumn_REAMRK.Width = 36;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btn_AddShop);
            this.flowLayoutPanel1.Controls.Add(this.btn_ModifyShop);
            this.flowLayoutPanel1.Controls.Add(this.btn_DeleteShop);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 252);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(800, 30);
            this.flowLayoutPanel1.TabIndex = 26;
            // 
            // btn_AddShop
            // 
            this.btn_AddShop.Location = new System.Drawing.Point(3, 3);
            this.btn_AddShop.Name = "btn_AddShop";
            this.btn_AddShop.Size = new System.Drawing.Size(75, 23);
            this.btn_AddShop.TabIndex = 0;
            this.btn_AddShop.TabStop = false;
            this.btn_AddShop.Text = "新增";
            this.btn_AddShop.Click += new System.EventHandler(this.btn_AddShop_Click);
            // 
            // btn_ModifyShop
            // 
            this.btn_ModifyShop.Location = new System.Drawing.Point(84, 3);
            this.btn_ModifyShop.Name = "btn_ModifyShop";
            this.btn_ModifyShop.Size = new System.Drawing.Size(75, 23);
            this.btn_ModifyShop.TabIndex = 1;
            this.btn_ModifyShop.Text = "修改";
            this.btn_ModifyShop.Click += new System.EventHandler(this.btn_ModifyShop_Click);
            // 
            // btn_DeleteShop
            // 
            this.btn_DeleteShop.Location = new System.Drawing.Point(165, 3);
            this.btn_DeleteShop.Name = "btn_DeleteShop";
            this.btn_DeleteShop.Size = new System.Drawing.Size(75, 23);
            this.btn_DeleteShop.TabIndex = 2;
            this.btn_DeleteShop.Text = "删除";
            this.btn_DeleteShop.Click += new System.EventHandler(this.btn_DeleteShop_Click);
            // 
            // gc_ChatNo
            // 
            this.gc_ChatNo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gc_ChatNo.Location = new System.Drawing.Point(0, 0);
            this.gc_ChatNo.MainView = this.gv_ChatNo;
            this.gc_ChatNo.Name = "gc_ChatNo";
            this.gc_ChatNo.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemImageComboBox3});
            this.gc_ChatNo.Size = new System.Drawing.Size(410, 252);
            this.gc_ChatNo.TabIndex = 0;
            this.gc_ChatNo.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gv_ChatNo});
            this.gc_ChatNo.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.gc_ChatNo_MouseDoubleClick);
            this.gc_ChatNo.MouseClick += new System.Windows.Forms.MouseEventHandler(this.gc_ChatNo_MouseClick);
            // 
            // gv_ChatNo
            // 
            this.gv_ChatNo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.gv_ChatNo.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_CHAT_NO_GUID,
            this.gridColumn_CHAT_NO,
            this.gridColumn_CHAT_REMARK});
            this.gv_ChatNo.CustomizationFormBounds = new System.Drawing.Rectangle(679, 381, 208, 177);
            this.gv_ChatNo.GridControl = this.gc_ChatNo;
            this.gv_ChatNo.Name = "gv_ChatNo";
            this.gv_ChatNo.OptionsBehavior.Editable = false;
            this.gv_ChatNo.OptionsView.ColumnAutoWidth = false;
            this.gv_ChatNo.OptionsView.ShowAutoFilterRow = true;
            this.gv_ChatNo.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_CHAT_NO_GUID
            // 
            this.gridColumn_CHAT_NO_GUID.Caption = "编号";
            this.gridColumn_CHAT_NO_GUID.FieldName = "CHAT_NO_GUID";
            this.gridColumn_CHAT_NO_GUID.Name = "gridColumn_CHAT_NO_GUID";
            this.gridColumn_CHAT_NO_GUID.Width = 36;
            // 
            // gridColumn_CHAT_NO
            // 
            this.gridColumn_CHAT_NO.Caption = "挂号名称";
            this.gridColumn_CHAT_NO.FieldName = "CHAT_NO";
            this.gridColumn_CHAT_NO.MinWidth = 96;
            this.gridColumn_CHAT_NO.Name = "gridColumn_CHAT_NO";
            this.gridColumn_CHAT_NO.Visible = true;
            this.gridColumn_CHAT_NO.VisibleIndex = 0;
            this.gridColumn_CHAT_NO.Width = 96;
            // 
            // gridColumn_CHAT_REMARK
            // 
            this.gridColumn_CHAT_REMARK.Caption = "备注";
            this.gridColumn_CHAT_REMARK.FieldName = "REMARK";
            this.gridColumn_CHAT_REMARK.MinWidth = 95;
            this.gridColumn_CHAT_REMARK.Name = "gridColumn_CHAT_REMARK";
            this.gridColumn_CHAT_REMARK.Visible = true;
            this.gridColumn_CHAT_REMARK.VisibleIndex = 1;
            this.gridColumn_CHAT_REMARK.Width = 95;
            // 
            // repositoryItemImageComboBox3
            // 
            this.repositoryItemImageComboBox3.AutoHeight = false;
            this.repositoryItemImageComboBox3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemImageComboBox3.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.repositoryItemImageComboBox3.Name = "repositoryItemImageComboBox3";
            // 
            // flowLayoutPanel2
            // 
            this.flowLayoutPanel2.Controls.Add(this.btn_AddChatNo);
            this.flowLayoutPanel2.Controls.Add(this.btn_ModifyChatNo);
            this.flowLayoutPanel2.Controls.Add(this.btn_DeleteChatNo);
            this.flowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel2.Location = new System.Drawing.Point(0, 252);
            this.flowLayoutPanel2.Name = "flowLayoutPanel2";
            this.flowLayoutPanel2.Size = new System.Drawing.Size(410, 30);
            this.flowLayoutPanel2.TabIndex = 26;
            // 
            // btn_AddChatNo
            // 
            this.btn_AddChatNo.Location = new System.Drawing.Point(3, 3);
            this.btn_AddChatNo.Name = "btn_AddChatNo";
            this.btn_AddChatNo.Size = new System.Drawing.Size(75, 23);
            this.btn_AddChatNo.TabIndex = 0;
            this.btn_AddChatNo.TabStop = false;
            this.btn_AddChatNo.Text = "新增";
            this.btn_AddChatNo.Click += new System.EventHandler(this.btn_AddChatNo_Click);
            // 
            // btn_ModifyChatNo
            // 
            this.btn_ModifyChatNo.Location = new System.Drawing.Point(84, 3);
            this.btn_ModifyChatNo.Name = "btn_ModifyChatNo";
            this.btn_ModifyChatNo.Size = new System.Drawing.Size(75, 23);
            this.btn_ModifyChatNo.TabIndex = 1;
            this.btn_ModifyChatNo.Text = "修改";
            this.btn_ModifyChatNo.Click += new System.EventHandler(this.btn_ModifyChatNo_Click);
            // 
            // btn_DeleteChatNo
            // 
            this.btn_DeleteChatNo.Location = new System.Drawing.Point(165, 3);
            this.btn_DeleteChatNo.Name = "btn_DeleteChatNo";
            this.btn_DeleteChatNo.Size = new System.Drawing.Size(75, 23);
            this.btn_DeleteChatNo.TabIndex = 2;
            this.btn_DeleteChatNo.Text = "删除";
            this.btn_DeleteChatNo.Click += new System.EventHandler(this.btn_DeleteChatNo_Click);
            // 
            // xtraTabPage2
            // 
            this.xtraTabPage2.Controls.Add(this.gc_Shift);
            this.xtraTabPage2.Controls.Add(this.flowLayoutPanel4);
            this.xtraTabPage2.Name = "xtraTabPage2";
            this.xtraTabPage2.Size = new System.Drawing.Size(1216, 282);
            this.xtraTabPage2.Text = "  班次  ";
            // 
            // gc_Shift
            // 
            this.gc_Shift.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gc_Shift.Location = new System.Drawing.Point(0, 0);
            this.gc_Shift.MainView = this.gv_Shift;
            this.gc_Shift.Name = "gc_Shift";
            this.gc_Shift.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemImageComboBox2});
            this.gc_Shift.Size = new System.Drawing.Size(1216, 252);
            this.gc_Shift.TabIndex = 27;
            this.gc_Shift.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gv_Shift});
            // 
            // gv_Shift
            // 
            this.gv_Shift.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.gv_Shift.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_SHIFT_GUID,
            this.gridColumn_SHIFT_NAME,
            this.gridColumn_BEGIN_TIME,
            this.gridColumn_END_TIME,
            this.gridColumn_CITY_CODE,
            this.gridColumn1});
            this.gv_Shift.CustomizationFormBounds = new System.Drawing.Rectangle(679, 381, 208, 177);
            this.gv_Shift.GridControl = this.gc_Shift;
            this.gv_Shift.Name = "gv_Shift";
            this.gv_Shift.OptionsBehavior.Editable = false;
            this.gv_Shift.OptionsBehavior.ReadOnly = true;
            this.gv_Shift.OptionsSelection.MultiSelect = true;
            this.gv_Shift.OptionsView.ColumnAutoWidth = false;
            this.gv_Shift.OptionsView.ShowAutoFilterRow = true;
            this.gv_Shift.OptionsView.ShowGroupPanel = false;
            this.gv_Shift.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gv_Shift_FocusedRowChanged);
            // 
            // gridColumn_SHIFT_GUID
            // 
            this.gridColumn_SHIFT_GUID.Caption = "班次编号";
            this.gridColumn_SHIFT_GUID.FieldName = "SHIFT_GUID";
            this.gridColumn_SHIFT_GUID.Name = "gridColumn_SHIFT_GUID";
            // 
            // gridColumn_SHIFT_NAME
            // 
            this.gridColumn_SHIFT_NAME.Caption = "班次名称";
            this.gridColumn_SHIFT_NAME.FieldName = "SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Name = "gridColumn_SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Visible = true;
            this.gridColumn_SHIFT_NAME.VisibleIndex = 0;
            // 
            // gridColumn_BEGIN_TIME
            // 
            this.gridColumn_BEGIN_TIME.Caption = "开始时间";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_BEGIN_TIME.FieldName = "BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.Name = "gridColumn_BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.Visible = true;
            this.gridColumn_BEGIN_TIME.VisibleIndex = 1;
            // 
            // gridColumn_END_TIME
            // 
            this.gridColumn_END_TIME.Caption = "结束时间";
            this.gridColumn_END_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_END_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_END_TIME.FieldName = "END_TIME";
            this.gridColumn_END_TIME.Name = "gridColumn_END_TIME";
            this.gridColumn_END_TIME.Visible = true;
            this.gridColumn_END_TIME.VisibleIndex = 2;
            // 
            // gridColumn_CITY_CODE
            // 
            this.gridColumn_CITY_CODE.Caption = "地区";
            this.gridColumn_CITY_CODE.FieldName = "CITY_CODE";
            this.gridColumn_CITY_CODE.Name = "gridColumn_CITY_CODE";
            this.gridColumn_CITY_CODE.Visible = true;
            this.gridColumn_CITY_CODE.VisibleIndex = 3;
            // 
            // gridColumn1
            // 
            this.gridColumn1.Caption = "备注";
            this.gridColumn1.FieldName = "REMARK";
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.Visible = true;
            this.gridColumn1.VisibleIndex = 4;
            // 
            // repositoryItemImageComboBox2
            // 
            this.repositoryItemImageComboBox2.AutoHeight = false;
            this.repositoryItemImageComboBox2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemImageComboBox2.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.repositoryItemImageComboBox2.Name = "repositoryItemImageComboBox2";
            // 
            // flowLayoutPanel4
            // 
            this.flowLayoutPanel4.Controls.Add(this.btn_ChooseShift);
            this.flowLayoutPanel4.Controls.Add(this.btn_DeleteShift);
            this.flowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel4.Location = new System.Drawing.Point(0, 252);
            this.flowLayoutPanel4.Name = "flowLayoutPanel4";
            this.flowLayoutPanel4.Size = new System.Drawing.Size(1216, 30);
            this.flowLayoutPanel4.TabIndex = 26;
            // 
            // btn_ChooseShift
            // 
            this.btn_ChooseShift.Location = new System.Drawing.Point(3, 3);
            this.btn_ChooseShift.Name = "btn_ChooseShift";
            this.btn_ChooseShift.Size = new System.Drawing.Size(75, 23);
            this.btn_ChooseShift.TabIndex = 0;
            this.btn_ChooseShift.TabStop = false;
            this.btn_ChooseShift.Text = "选取...";
            this.btn_ChooseShift.Click += new System.EventHandler(this.btn_ChooseShift_Click);
            // 
            // btn_DeleteShift
            // 
            this.btn_DeleteShift.Location = new System.Drawing.Point(84, 3);
            this.btn_DeleteShift.Name = "btn_DeleteShift";
            this.btn_DeleteShift.Size = new System.Drawing.Size(75, 23);
            this.btn_DeleteShift.TabIndex = 1;
            this.btn_DeleteShift.TabStop = false;
            this.btn_DeleteShift.Text = "删除";
            this.btn_DeleteShift.Click += new System.EventHandler(this.btn_DeleteShift_Click);
            // 
            // xtraTabPage3
            // 
            this.xtraTabPage3.Controls.Add(this.gc_Emp);
            this.xtraTabPage3.Controls.Add(this.flowLayoutPanel5);
            this.xtraTabPage3.Name = "xtraTabPage3";
            this.xtraTabPage3.Size = new System.Drawing.Size(1216, 282);
            this.xtraTabPage3.Text = "  员工  ";
            // 
            // gc_Emp
            // 
            this.gc_Emp.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gc_Emp.Location = new System.Drawing.Point(0, 0);
            this.gc_Emp.MainView = this.gv_Emp;
            this.gc_Emp.Name = "gc_Emp";
            this.gc_Emp.Size = new System.Drawing.Size(1216, 252);
            this.gc_Emp.TabIndex = 28;
            this.gc_Emp.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gv_Emp,
            this.gridView3});
            // 
            // gv_Emp
            // 
            this.gv_Emp.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.gv_Emp.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_EMP_GUID,
            this.gridColumn_EMP_NAME,
            this.gridColumn_SEX,
            this.gridColumn_EMP_CODE,
            this.gridColumn_ID_CARD,
            this.gridColumn_DEPT_NAME,
            this.gridColumn_POSITION_NAME,
            this.gridColumn_BIRTHDAY,
            this.gridColumn2});
            this.gv_Emp.GridControl = this.gc_Emp;
            this.gv_Emp.Name = "gv_Emp";
            this.gv_Emp.OptionsBehavior.Editable = false;
            this.gv_Emp.OptionsFilter.ShowAllTableValuesInFilterPopup = true;
            this.gv_Emp.OptionsSelection.MultiSelect = true;
            this.gv_Emp.OptionsView.ColumnAutoWidth = false;
            this.gv_Emp.OptionsView.ShowAutoFilterRow = true;
            this.gv_Emp.OptionsView.ShowGroupPanel = false;
            this.gv_Emp.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gv_Emp_FocusedRowChanged);
            // 
            // gridColumn_EMP_GUID
            // 
            this.gridColumn_EMP_GUID.Caption = "员工编号";
            this.gridColumn_EMP_GUID.FieldName = "EMP_GUID";
            this.gridColumn_EMP_GUID.Name = "gridColumn_EMP_GUID";
            // 
            // gridColumn_EMP_NAME
            // 
            this.gridColumn_EMP_NAME.Caption = "姓名";
            this.gridColumn_EMP_NAME.FieldName = "EMP_NAME";
            this.gridColumn_EMP_NAME.Name = "gridColumn_EMP_NAME";
            this.gridColumn_EMP_NAME.Visible = true;
            this.gridColumn_EMP_NAME.VisibleIndex = 0;
            // 
            // gridColumn_SEX
            // 
            this.gridColumn_SEX.Caption = "性别";
            this.gridColumn_SEX.FieldName = "SEX";
            this.gridColumn_SEX.Name = "gridColumn_SEX";
            this.gridColumn_SEX.Visible = true;
            this.gridColumn_SEX.VisibleIndex = 1;
            // 
            // gridColumn_EMP_CODE
            // 
            this.gridColumn_EMP_CODE.Caption = "员工编号";
            this.gridColumn_EMP_CODE.FieldName = "EMP_CODE";
            this.gridColumn_EMP_CODE.Name = "gridColumn_EMP_CODE";
            this.gridColumn_EMP_CODE.Visible = true;
            this.gridColumn_EMP_CODE.VisibleIndex = 2;
            // 
            // gridColumn_ID_CARD
            // 
            this.gridColumn_ID_CARD.Caption = "身份证号";
            this.gridColumn_ID_CARD.FieldName = "ID_CARD";
            this.gridColumn_ID_CARD.Name = "gridColumn_ID_CARD";
            this.gridColumn_ID_CARD.Visible = true;
            this.gridColumn_ID_CARD.VisibleIndex = 3;
            this.gridColumn_ID_CARD.Width = 126;
            // 
            // gridColumn_DEPT_NAME
            // 
            this.gridColumn_DEPT_NAME.Caption = "部门名称";
            this.gridColumn_DEPT_NAME.FieldName = "DEPT_NAME";
            this.gridColumn_DEPT_NAME.Name = "gridColumn_DEPT_NAME";
            this.gridColumn_DEPT_NAME.Visible = true;
            this.gridColumn_DEPT_NAME.VisibleIndex = 4;
            // 
            // gridColumn_POSITION_NAME
            // 
            this.gridColumn_POSITION_NAME.Caption = "岗位名称";
            this.gridColumn_POSITION_NAME.FieldName = "POSITION_NAME";
            this.gridColumn_POSITION_NAME.Name = "gridColumn_POSITION_NAME";
            this.gridColumn_POSITION_NAME.Visible = true;
            this.gridColumn_POSITION_NAME.VisibleIndex = 5;
            // 
            // gridColumn_BIRTHDAY
            // 
            this.gridColumn_BIRTHDAY.Caption = "出生日期";
            this.gridColumn_BIRTHDAY.FieldName = "BIRTHDAY";
            this.gridColumn_BIRTHDAY.Name = "gridColumn_BIRTHDAY";
            this.gridColumn_BIRTHDAY.Visible = true;
            this.gridColumn_BIRTHDAY.VisibleIndex = 6;
            // 
            // gridColumn2
            // 
            this.gridColumn2.Caption = "所在地区";
            this.gridColumn2.FieldName = "CITY_CODE";
            this.gridColumn2.Name = "gridColumn2";
            this.gridColumn2.Visible = true;
            this.gridColumn2.VisibleIndex = 7;
            // 
            // gridView3
            // 
            this.gridView3.GridControl = this.gc_Emp;
            this.gridView3.Name = "gridView3";
            // 
            // flowLayoutPanel5
            // 
            this.flowLayoutPanel5.Controls.Add(this.btn_ChooseEmp);
            this.flowLayoutPanel5.Controls.Add(this.btn_DeleteEmp);
            this.flowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel5.Location = new System.Drawing.Point(0, 252);
            this.flowLayoutPanel5.Name = "flowLayoutPanel5";
            this.flowLayoutPanel5.Size = new System.Drawing.Size(1216, 30);
            this.flowLayoutPanel5.TabIndex = 27;
            // 
            // btn_ChooseEmp
            // 
            this.btn_ChooseEmp.Location = new System.Drawing.Point(3, 3);
            this.btn_ChooseEmp.Name = "btn_ChooseEmp";
            this.btn_ChooseEmp.Size = new System.Drawing.Size(75, 23);
            this.btn_ChooseEmp.TabIndex = 0;
            this.btn_ChooseEmp.TabStop = false;
            this.btn_ChooseEmp.Text = "选取...";
            this.btn_ChooseEmp.Click += new System.EventHandler(this.btn_ChooseEmp_Click);
            // 
            // btn_DeleteEmp
            // 
            this.btn_DeleteEmp.Location = new System.Drawing.Point(84, 3);
            this.btn_DeleteEmp.Name = "btn_DeleteEmp";
            this.btn_DeleteEmp.Size = new System.Drawing.Size(75, 23);
            this.btn_DeleteEmp.TabIndex = 1;
            this.btn_DeleteEmp.TabStop = false;
            this.btn_DeleteEmp.Text = "删除";
            this.btn_DeleteEmp.Click += new System.EventHandler(this.btn_DeleteEmp_Click);
            // 
            // barButtonItem1
            // 
            this.barButtonItem1.Caption = "审核";
            this.barButtonItem1.Id = 33;
            this.barButtonItem1.LargeImageIndex = 12;
            this.barButtonItem1.Name = "barButtonItem1";
            // 
            // btn_close
            // 
            this.btn_close.Caption = "关闭";
            this.btn_close.Id = 2;
            this.btn_close.LargeImageIndex = 0;
            this.btn_close.Name = "btn_close";
            // 
            // btn_add
            // 
            this.btn_add.Caption = "新增";
            this.btn_add.Id = 5;
            this.btn_add.LargeImageIndex = 2;
            this.btn_add.Name = "btn_add";
            // 
            // ribbonPageGroup3
            // 
            this.ribbonPageGroup3.ItemLinks.Add(this.barStaticItem2);
            this.ribbonPageGroup3.ItemLinks.Add(this.barStaticItem1);
            this.ribbonPageGroup3.Name = "ribbonPageGroup3";
            this.ribbonPageGroup3.ShowCaptionButton = false;
            this.ribbonPageGroup3.Text = "条件";
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmi_CopyProject});
            this.contextMenuStrip1.Name = "contextMenuStrip2";
            this.contextMenuStrip1.Size = new System.Drawing.Size(159, 26);
            // 
            // tsmi_CopyProject
            // 
            this.tsmi_CopyProject.Name = "tsmi_CopyProject";
            this.tsmi_CopyProject.Size = new System.Drawing.Size(158, 22);
            this.tsmi_CopyProject.Text = "复制单元格文本";
            this.tsmi_CopyProject.Click += new System.EventHandler(this.tsmi_CopyProject_Click);
            // 
            // barButtonItem2
            // 
            this.barButtonItem2.Caption = "审核";
            this.barButtonItem2.Id = 33;
            this.barButtonItem2.LargeImageIndex = 12;
            this.barButtonItem2.Name = "barButtonItem2";
            // 
            // gridColumn19
            // 
            this.gridColumn19.Caption = "排序用";
            this.gridColumn19.FieldName = "ORDER_NUM";
            this.gridColumn19.Name = "gridColumn19";
            // 
            // gridColumn18
            // 
            this.gridColumn18.Caption = "旗子";
            this.gridColumn18.FieldName = "IMAGE";
            this.gridColumn18.Name = "gridColumn18";
            this.gridColumn18.Visible = true;
            this.gridColumn18.VisibleIndex = 0;
            // 
            // gridColumn16
            // 
            this.gridColumn16.Caption = "GUID";
            this.gridColumn16.FieldName = "FLAG_GUID";
            this.gridColumn16.Name = "gridColumn16";
            // 
            // gridView1
            // 
            this.gridView1.Name = "gridView1";
            // 
            // contextMenuStrip2
            // 
            this.contextMenuStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmi_CopyShop});
            this.contextMenuStrip2.Name = "contextMenuStrip2";
            this.contextMenuStrip2.Size = new System.Drawing.Size(159, 26);
            // 
            // tsmi_CopyShop
            // 
            this.tsmi_CopyShop.Name = "tsmi_CopyShop";
            this.tsmi_CopyShop.Size = new System.Drawing.Size(158, 22);
            this.tsmi_CopyShop.Text = "复制单元格文本";
            this.tsmi_CopyShop.Click += new System.EventHandler(this.tsmi_CopyShop_Click);
            // 
            // contextMenuStrip3
            // 
            this.contextMenuStrip3.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmi_CopyChatNo});
            this.contextMenuStrip3.Name = "contextMenuStrip2";
            this.contextMenuStrip3.Size = new System.Drawing.Size(159, 26);
            // 
            // tsmi_CopyChatNo
            // 
            this.tsmi_CopyChatNo.Name = "tsmi_CopyChatNo";
            this.tsmi_CopyChatNo.Size = new System.Drawing.Size(158, 22);
            this.tsmi_CopyChatNo.Text = "复制单元格文本";
            this.tsmi_CopyChatNo.Click += new System.EventHandler(this.tsmi_CopyChatNo_Click);
            // 
            // U_SCHEDULECONFIG
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainerControl1);
            this.Controls.Add(this.rbc_menu);
            this.Name = "U_SCHEDULECONFIG";
            this.Size = new System.Drawing.Size(1223, 661);
            this.Load += new System.EventHandler(this.U_SCHEDULECONFIG_Load);
            ((System.ComponentModel.ISupportInitialize)(this.rbc_menu)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit3.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit4.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit5.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit6.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit1.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit2.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemDateEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cob_PURC_TYPE_GUID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1)).EndInit();
            this.splitContainerControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).EndInit();
            this.panelControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gc_Project)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Project)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).EndInit();
            this.flowLayoutPanel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).EndInit();
            this.xtraTabControl1.ResumeLayout(false);
            this.xtraTabPage1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl2)).EndInit();
            this.splitContainerControl2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gc_Shop)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Shop)).EndInit();
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gc_ChatNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_ChatNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox3)).EndInit();
            this.flowLayoutPanel2.ResumeLayout(false);
            this.xtraTabPage2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gc_Shift)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Shift)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox2)).EndInit();
            this.flowLayoutPanel4.ResumeLayout(false);
            this.xtraTabPage3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gc_Emp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gv_Emp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView3)).EndInit();
            this.flowLayoutPanel5.ResumeLayout(false);
            this.contextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
            this.contextMenuStrip2.ResumeLayout(false);
            this.contextMenuStrip3.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// Fills the project grid once when the control first loads. If the query throws, the
        /// exception is logged and shown, and the grid stays unbound.
        /// </summary>
        private void U_SCHEDULECONFIG_Load(object sender, EventArgs e)
        {
            try
            {
                this.QueryData();
            }
            catch (Exception exc)
            {
                // WriteExceptionLog stores the stack text under the current user and this
                // control's Text and returns an id. ShowExceptionMessage shows that id, and every
                // handler below repeats this pair.
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        #region 控件事件

        private void bbi_Close_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Disposes the hosting parent, which takes this control with it as a child. If no
                // parent is set, the null access is caught and logged here.
                this.Parent.Dispose();
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //刷新
        private void bbi_Refresh_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // QueryData runs first so that BindShopList and BindChatNo read the focused rows
                // of the reloaded project grid.
                this.QueryData();
                this.BindShopList();
                this.BindChatNo();
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //项目新增
        private void btn_AddProject_Click(object sender, EventArgs e)
        {
            try
            {
                // Passing true with no model opens the editor for a new project.
                // btn_ModifyProject_Click passes false with a loaded model instead.
                F_PROJECT_EDIT fPJ = new F_PROJECT_EDIT(true, null);
                // The project list is reloaded only when the editor returns OK. Cancel leaves the
                // grid as it was.
                if (fPJ.ShowDialog() == DialogResult.OK)
                {
                    this.QueryData();
                }
                // A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
                // disposed here. An exception thrown by ShowDialog skips this line and goes to the
                // catch.
                fPJ.Dispose();
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //项目修改
        private void btn_ModifyProject_Click(object sender, EventArgs e)
        {
            try
            {
                // The handle is negative when no data row has focus, for example on an empty grid
                // or the auto-filter row.
                int index = this.gv_Project.FocusedRowHandle;
                if (index >= 0)
                {
                    if (this.gv_Project.SelectedRowsCount > 0)
                    {
                        // The id is read as a string and the current record is fetched through
                        // GetProjectModel, so the editor gets stored values rather than the grid
                        // cells.
                        string id = this.gv_Project.GetRowCellValue(index, "PROJECT_GUID").ToString();
                        T_PROJECT _PJ = SCHEDULE_LOGIC.GetProjectModel(id);
                        F_PROJECT_EDIT fPJ = new F_PROJECT_EDIT(false, _PJ);
                        if (fPJ.ShowDialog() == DialogResult.OK)
                        {
                            this.QueryData();
                        }
                        fPJ.Dispose();
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //项目删除
        private void btn_DeleteProject_Click(object sender, EventArgs e)
        {
            try
            {
                int index = this.gv_Project.FocusedRowHandle;
                if (index >= 0)
                {
                    // Nothing is changed unless the user confirms with Yes.
                    DialogResult result = MessageBox.Show("是否删除？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (result == DialogResult.Yes)
                    {
                        // The focused row is read again after the modal question, and that row is
                        // the one deleted.
                        index = this.gv_Project.FocusedRowHandle;
                        // The PROJECT_GUID cell must hold a Guid. Any other value, including
                        // DBNull, makes the cast throw, which the catch below logs.
                        Guid? PROJECT_GUID = (Guid)this.gv_Project.GetRowCellValue(index, "PROJECT_GUID");
                        T_PROJECT project = SCHEDULE_LOGIC.GetProjectModel(PROJECT_GUID.ToString());
                        // -1 stands for "not updated", so a project that cannot be loaded skips
                        // the log and the success message.
                        int resDelete = -1;
                        if (project != null)
                        {
                            // Soft delete: the record stays and is marked USE_YN "N" with the
                            // current user as modifier. UpdateProject returns a count, and above
                            // zero counts as success.
                            project.USE_YN = "N";
                            project.MODIFY_PERN_GUID = new Guid(Management.strUSERGUID);
                            resDelete = SCHEDULE_LOGIC.UpdateProject(project);
                        }
                        if (resDelete > 0)
                        {
                            //构建日志实体
                            T_ALL_OPER_LOG LogEntity = new T_ALL_OPER_LOG();
                            LogEntity.LOG_GUID = Guid.NewGuid();
                            LogEntity.SOUR_CODE = PROJECT_GUID.ToString();
                            LogEntity.OPER_TYPE = "PROJECT";
                            LogEntity.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            // LogLst is shared by every delete in this control, so each delete
                            // overwrites the same entry's NewValue before building its text.
                            this.LogLst["可用标识"].NewValue = project.USE_YN;
                            string enStr = string.Empty;
                            // Only entries whose value changed add text. With the single 可用标识
                            // entry, the change from "Y" to "N" adds one fragment.
                            foreach (LogStruct en in this.LogLst)
                            {
                                if (en.IsValueChanged()) enStr += en.GetLogStr();
                            }
                            // Builds the log line as timestamp, user name, project name and
                            // changes. For a project named Alpha deleted by user u1 it reads
                            // "<time> u1 删除项目[Alpha]:<changes> ".
                            LogEntity.OPER_CONTENT = string.Format("{0} {1} 删除项目[{2}]:{3} ", DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss(), Management.strUSERNAME, project.PROJECT_NAME, enStr);
                            // The log write's result is stored in resDelete, but the success
                            // message and reload below run whatever it returns.
                            resDelete = BASE_LOGIC.BASE_LOG.WriteBaseLog(LogEntity);
                            MessageBox.Show("删除成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                            // Reloading the projects rebuilds the grid without the record just
                            // marked "N".
                            this.QueryData();
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //店铺新增
        private void btn_AddShop_Click(object sender, EventArgs e)
        {
            try
            {
                // A shop belongs to a project, so a focused and selected project row is required
                // before the editor opens.
                int index = this.gv_Project.FocusedRowHandle;
                if (index >= 0 && this.gv_Project.SelectedRowsCount > 0)
                {
                    T_ONLINE_SHOP model = new T_ONLINE_SHOP();
                    // The new shop is tied to the focused project before the editor opens. The
                    // editor fills in the rest of the model.
                    model.PROJECT_GUID = (Guid)this.gv_Project.GetRowCellValue(index, "PROJECT_GUID");
                    // Both the PROJECT_GUID and BELRONIX_CUST_GUID cells of the project row must
                    // hold Guid values; otherwise the casts throw.
                    F_SHOP_EDIT fShop = new F_SHOP_EDIT(true, (Guid)this.gv_Project.GetRowCellValue(index, "BELRONIX_CUST_GUID"), model);
                    if (fShop.ShowDialog() == DialogResult.OK)
                    {
                        // BindShopList also rebinds the chat-number grid for the shop that has
                        // focus after the reload.
                        this.BindShopList();
                    }
                    fShop.Dispose();
                }
                else
                {
                    MessageBox.Show("请选择一个项目！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //店铺修改
        private void btn_ModifyShop_Click(object sender, EventArgs e)
        {
            try
            {
                // Editing a shop needs a focused project as well as a focused shop. The project
                // row supplies the BELRONIX_CUST_GUID value the editor takes.
                int index = this.gv_Project.FocusedRowHandle;
                if (index < 0)
                {
                    MessageBox.Show("请选择一个项目！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return;
                }
                // The shop row's ONLINE_SHOP_GUID selects the record to edit.
                int indexS = this.gv_Shop.FocusedRowHandle;
                if (indexS >= 0 && this.gv_Shop.SelectedRowsCount > 0)
                {
                    string id = this.gv_Shop.GetRowCellValue(indexS, "ONLINE_SHOP_GUID").ToString();
                    // The shop is loaded fresh from storage by its GUID string rather than built
                    // from the grid row.
                    T_ONLINE_SHOP model = SCHEDULE_LOGIC.GetOnlineShopModel(id);
                    // Passing false with the loaded model opens the editor on an existing shop,
                    // along with the project's BELRONIX_CUST_GUID cast to Guid.
                    F_SHOP_EDIT fShop = new F_SHOP_EDIT(false, (Guid)this.gv_Project.GetRowCellValue(index, "BELRONIX_CUST_GUID"), model);
                    if (fShop.ShowDialog() == DialogResult.OK)
                    {
                        this.BindShopList();
                    }
                    fShop.Dispose();
                }
                else
                {
                    MessageBox.Show("请选择一个店铺！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //店铺删除
        private void btn_DeleteShop_Click(object sender, EventArgs e)
        {
            try
            {
                // Only the shop grid's focus is checked here; the project grid is not consulted.
                int index = this.gv_Shop.FocusedRowHandle;
                if (index >= 0)
                {
                    if (this.gv_Shop.SelectedRowsCount > 0)
                    {
                        DialogResult result = MessageBox.Show("是否删除？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                        if (result == DialogResult.Yes)
                        {
                            // The GUID is taken as a string. It keys both the model lookup and the
                            // log's SOUR_CODE.
                            string ONLINE_SHOP_GUID = this.gv_Shop.GetRowCellValue(index, "ONLINE_SHOP_GUID").ToString();
                            T_ONLINE_SHOP model = SCHEDULE_LOGIC.GetOnlineShopModel(ONLINE_SHOP_GUID.ToString());
                            int resDelete = -1;
                            if (model != null)
                            {
                                // Soft delete as for projects: USE_YN becomes "N" and the current
                                // user is recorded as modifier, and UpdateOnlineShop's count
                                // decides success.
                                model.USE_YN = "N";
                                model.MODIFY_PERN_GUID = new Guid(Management.strUSERGUID);
                                resDelete = SCHEDULE_LOGIC.UpdateOnlineShop(model);
                            }
                            if (resDelete > 0)
                            {
                                //构建日志实体
                                T_ALL_OPER_LOG LogEntity = new T_ALL_OPER_LOG();
                                LogEntity.LOG_GUID = Guid.NewGuid();
                                // SOUR_CODE is the shop GUID text and OPER_TYPE is "ONLINE_SHOP",
                                // which separates these entries from the "PROJECT" entries written
                                // by project deletes.
                                LogEntity.SOUR_CODE = ONLINE_SHOP_GUID;
                                LogEntity.OPER_TYPE = "ONLINE_SHOP";
                                LogEntity.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                                this.LogLst["可用标识"].NewValue = model.USE_YN;
                                string enStr = string.Empty;
                                foreach (LogStruct en in this.LogLst)
                                {
                                    if (en.IsValueChanged()) enStr += en.GetLogStr();
                                }
                                // Same layout as the project log line, with the shop name in
                                // brackets.
                                LogEntity.OPER_CONTENT = string.Format("{0} {1} 删除店铺[{2}]:{3} ", DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss(), Management.strUSERNAME, model.ONLINE_SHOP_NAME, enStr);
                                resDelete = BASE_LOGIC.BASE_LOG.WriteBaseLog(LogEntity);
                                MessageBox.Show("删除成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                                // Rebinding the shops also rebinds the chat numbers for whichever
                                // shop now has focus.
                                this.BindShopList();
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        /// <summary>
        /// Adds a chat number under the focused shop. On OK only the chat-number grid is rebound,
        /// since the shop list itself is unchanged.
        /// </summary>
        private void btn_AddChatNo_Click(object sender, EventArgs e)
        {
            try
            {
                int index = this.gv_Shop.FocusedRowHandle;
                if (index >= 0 && this.gv_Shop.SelectedRowsCount > 0)
                {
                    T_CHAT_NO model = new T_CHAT_NO();

                    // The model's SOUR_GUID is set to the shop's ONLINE_SHOP_TYPE_GUID, not to the
                    // shop's own GUID. The shop GUID goes to the editor as a separate argument.
                    // Both cells must hold Guid values, or the casts throw.
                    model.SOUR_GUID = (Guid)this.gv_Shop.GetRowCellValue(index, "ONLINE_SHOP_TYPE_GUID");
                    Guid _ONLINE_SHOP_GUID = (Guid)this.gv_Shop.GetRowCellValue(index, "ONLINE_SHOP_GUID");

                    F_CHATNO_EDIT fChatNO = new F_CHATNO_EDIT(true, model, _ONLINE_SHOP_GUID);
                    if (fChatNO.ShowDialog() == DialogResult.OK)
                    {
                        this.BindChatNo();
                    }
                    fChatNO.Dispose();
                }
                else
                {
                    MessageBox.Show("请选择一个店铺！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        /// <summary>
        /// Edits the focused chat number. The guard checks only the chat-number grid, and the shop
        /// values come from the shop grid's focused row.
        /// </summary>
        private void btn_ModifyChatNo_Click(object sender, EventArgs e)
        {
            try
            {
                int indexS = this.gv_Shop.FocusedRowHandle;
                int index = this.gv_ChatNo.FocusedRowHandle;
                if (index >= 0 && this.gv_ChatNo.SelectedRowsCount > 0)
                {
                    string guid = this.gv_ChatNo.GetRowCellValue(index, "CHAT_NO_GUID").ToString();
                    // The stored chat number is loaded by its GUID, then SOUR_GUID is overwritten
                    // with the focused shop's type GUID, as in add mode.
                    T_CHAT_NO model = SCHEDULE_LOGIC.GetChatNoModel(guid);
                    model.SOUR_GUID = (Guid)this.gv_Shop.GetRowCellValue(indexS, "ONLINE_SHOP_TYPE_GUID");
                    Guid _ONLINE_SHOP_GUID = (Guid)this.gv_Shop.GetRowCellValue(indexS, "ONLINE_SHOP_GUID");

                    F_CHATNO_EDIT fChatNO = new F_CHATNO_EDIT(false, model, _ONLINE_SHOP_GUID);
                    if (fChatNO.ShowDialog() == DialogResult.OK)
                    {
                        this.BindChatNo();
                    }
                    fChatNO.Dispose();
                }
                else
                {
                    MessageBox.Show("请选择一个挂号！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        /// <summary>
        /// Removes the focused chat number from the focused shop after a Yes confirmation. Unlike
        /// project and shop deletes, no operation log entry is written.
        /// </summary>
        private void btn_DeleteChatNo_Click(object sender, EventArgs e)
        {
            try
            {
                int indexS = this.gv_Shop.FocusedRowHandle;
                int index = this.gv_ChatNo.FocusedRowHandle;
                if (index >= 0)
                {
                    if (this.gv_ChatNo.SelectedRowsCount > 0)
                    {
                        DialogResult result = MessageBox.Show("是否删除？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                        if (result == DialogResult.Yes)
                        {
                            string _ONLINE_SHOP_GUID = this.gv_Shop.GetRowCellValue(indexS, "ONLINE_SHOP_GUID").ToString();
                            string guid = this.gv_ChatNo.GetRowCellValue(index, "CHAT_NO_GUID").ToString();
                            // DeleteShopChatNo takes the shop GUID and chat-number GUID as
                            // strings. A count above zero shows success and rebinds the grid; zero
                            // leaves everything as it was without a message.
                            int resDelete = SCHEDULE_LOGIC.DeleteShopChatNo(_ONLINE_SHOP_GUID, guid);
                            if (resDelete > 0)
                            {
                                MessageBox.Show("删除成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                                this.BindChatNo();
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        #endregion 控件事件

        #region

        //项目切换
        private void gv_Project_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                // When a project row has focus, every edit button is enabled and all four child
                // grids are rebound from it. Without one, all but Add Project are disabled, the
                // child grids are cleared and the tab captions fall back to their plain text.
                int index = this.gv_Project.FocusedRowHandle;
                if (index >= 0 && this.gv_Project.SelectedRowsCount > 0)
                {
                    this.btn_AddProject.Enabled = true;
                    this.btn_ModifyProject.Enabled = true;
                    this.btn_DeleteProject.Enabled = true;

                    this.btn_AddShop.Enabled = true;
                    this.btn_ModifyShop.Enabled = true;
                    this.btn_DeleteShop.Enabled = true;

                    this.btn_AddChatNo.Enabled = true;
                    this.btn_ModifyChatNo.Enabled = true;
                    this.btn_DeleteChatNo.Enabled = true;

                    // BindShopList already rebinds the chat numbers for the newly bound shop grid.
                    // BindChatNo runs again here, then shifts and employees follow from the same
                    // project row.
                    this.BindShopList();
                    this.BindChatNo();
                    this.BindShiftList();
                    this.BindEmpList();

                    // shopChange runs last, so the shop and chat-number buttons enabled above are
                    // switched off again when the newly bound shop grid has no focused row.
                    this.shopChange();
                }
                else
                {
                    this.btn_AddProject.Enabled = true;
                    this.btn_ModifyProject.Enabled = false;
                    this.btn_DeleteProject.Enabled = false;

                    this.btn_AddShop.Enabled = false;
                    this.btn_ModifyShop.Enabled = false;
                    this.btn_DeleteShop.Enabled = false;

                    this.btn_AddChatNo.Enabled = false;
                    this.btn_ModifyChatNo.Enabled = false;
                    this.btn_DeleteChatNo.Enabled = false;

                    this.gc_Shop.DataSource = null;
                    this.gc_ChatNo.DataSource = null;
                    this.gc_Shift.DataSource = null;
                    this.gc_Emp.DataSource = null;
                    this.xtraTabPage1.Text = "店铺";
                    this.xtraTabPage2.Text = "班次";
                    this.xtraTabPage3.Text = "员工";
                    // Restores the chat-number column caption, which BindChatNo had set to name a
                    // shop.
                    this.gridColumn_CHAT_NO.Caption = "挂号";
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //店铺切换后状态变换
        private void shopChange()
        {
            int index = this.gv_Shop.FocusedRowHandle;
            if (index >= 0 && this.gv_Shop.SelectedRowsCount > 0)
            {
                this.btn_ModifyShop.Enabled = true;
                this.btn_DeleteShop.Enabled = true;

                this.btn_AddChatNo.Enabled = true;
                this.btn_ModifyChatNo.Enabled = true;
                this.btn_DeleteChatNo.Enabled = true;

                // With a shop focused, its chat numbers are loaded. Otherwise the grid is unbound
                // below.
                this.BindChatNo();
            }
            else
            {
                this.btn_ModifyShop.Enabled = false;
                this.btn_DeleteShop.Enabled = false;

                this.btn_AddChatNo.Enabled = false;
                this.btn_ModifyChatNo.Enabled = false;
                this.btn_DeleteChatNo.Enabled = false;

                this.gc_ChatNo.DataSource = null;
            }
        }

        //店铺切换
        private void gv_Shop_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                this.shopChange();
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //项目右键
        private void gc_Project_MouseClick(object sender, MouseEventArgs e)
        {
            try
            {
                // CalcHitInfo maps the click point to a grid element, so the menu opens only for a
                // right-click on a data cell, never on headers, the filter row or empty space.
                GridHitInfo info = this.gv_Project.CalcHitInfo(new Point(e.X, e.Y));
                if (info.HitTest == GridHitTest.RowCell)
                {
                    if (info.RowHandle >= 0 && e.Button == MouseButtons.Right)
                    {
                        // The copy item reads the focused row and focused column. The focused
                        // handle is recorded and written back once the menu is open.
                        int curIndex = this.gv_Project.FocusedRowHandle;
                        this.contextMenuStrip1.Show(Control.MousePosition);
                        this.gv_Project.FocusedRowHandle = curIndex;
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //项目双击
        private void gc_Project_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Double-click follows the same rules as the button: it acts only while
                // FocusedRowChanged has left Modify enabled. The null EventArgs is never read by
                // the handler.
                if (this.btn_ModifyProject.Enabled && this.btn_ModifyProject.Visible)
                {
                    this.btn_ModifyProject_Click(this.btn_ModifyProject, null);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //店铺右键
        private void gc_Shop_MouseClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Same hit test as the project grid, opening the shop copy menu.
                GridHitInfo info = this.gv_Shop.CalcHitInfo(new Point(e.X, e.Y));
                if (info.HitTest == GridHitTest.RowCell)
                {
                    if (info.RowHandle >= 0 && e.Button == MouseButtons.Right)
                    {
                        int curIndex = this.gv_Shop.FocusedRowHandle;
                        this.contextMenuStrip2.Show(Control.MousePosition);
                        this.gv_Shop.FocusedRowHandle = curIndex;
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //店铺修改
        private void gc_Shop_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Double-click edits the focused shop only while shopChange has left Modify
                // enabled.
                if (this.btn_ModifyShop.Enabled && this.btn_ModifyShop.Visible)
                {
                    this.btn_ModifyShop_Click(this.btn_ModifyShop, null);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //挂号右键
        private void gc_ChatNo_MouseClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Same hit test as the other grids, opening the chat-number copy menu.
                GridHitInfo info = this.gv_ChatNo.CalcHitInfo(new Point(e.X, e.Y));
                if (info.HitTest == GridHitTest.RowCell)
                {
                    if (info.RowHandle >= 0 && e.Button == MouseButtons.Right)
                    {
                        int curIndex = this.gv_ChatNo.FocusedRowHandle;
                        this.contextMenuStrip3.Show(Control.MousePosition);
                        this.gv_ChatNo.FocusedRowHandle = curIndex;
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //挂号修改
        private void gc_ChatNo_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Double-click edits the focused chat number only while its Modify button is
                // enabled.
                if (this.btn_ModifyChatNo.Enabled && this.btn_ModifyChatNo.Visible)
                {
                    this.btn_ModifyChatNo_Click(this.btn_ModifyChatNo, null);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //复制文本信息(项目)
        private void tsmi_CopyProject_Click(object sender, EventArgs e)
        {
            try
            {
                // Copies the focused cell's text. A null cell value makes ToString throw, which is
                // caught and logged. An empty string makes SetTextToClipboard return false without
                // any message.
                SetTextToClipboard(this.gv_Project.GetFocusedRowCellValue(this.gv_Project.FocusedColumn).ToString());
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //复制文本信息(店铺)
        private void tsmi_CopyShop_Click(object sender, EventArgs e)
        {
            try
            {
                // Same as the project copy, for the focused shop cell.
                SetTextToClipboard(this.gv_Shop.GetFocusedRowCellValue(this.gv_Shop.FocusedColumn).ToString());
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        //复制文本信息(挂号)
        private void tsmi_CopyChatNo_Click(object sender, EventArgs e)
        {
            try
            {
                // Same as the project copy, for the focused chat-number cell.
                SetTextToClipboard(this.gv_ChatNo.GetFocusedRowCellValue(this.gv_ChatNo.FocusedColumn).ToString());
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        /// <summary>
        /// Links shifts to the focused project. It collects the SHIFT_GUID text of shifts already
        /// linked, opens the chooser, and adds only the chosen GUIDs that are not in that list. For
        /// example, with A and B linked and B and C chosen, only C is added.
        /// </summary>
        private void btn_ChooseShift_Click(object sender, EventArgs e)
        {
            try
            {
                int index = this.gv_Project.FocusedRowHandle;
                if (index >= 0 && this.gv_Project.SelectedRowsCount > 0)
                {
                    string _projectGUID = this.gv_Project.GetRowCellValue(index, "PROJECT_GUID").ToString();
                    List<string> _shiftGuidList = new List<string>();
                    // This is the same query BindShiftList uses, so the existing-link list matches
                    // what the shift grid shows.
                    System.Data.DataSet ds = SCHEDULE_LOGIC.GetProjectShiftList(_projectGUID);
                    //赋值
                    if ((ds != null) && (ds.Tables != null) && (ds.Tables.Count > 0))
                    {
                        System.Data.DataTable dt = ds.Tables[0];
                        if ((dt != null) && (dt.Rows != null) && (dt.Rows.Count > 0))
                        {
                            foreach (System.Data.DataRow dr in dt.Rows)
                            {
                                string _shiftGuid = dr["SHIFT_GUID"].ToString();
                                // The Contains check collapses repeated SHIFT_GUID rows into one
                                // entry.
                                if (!_shiftGuidList.Contains(_shiftGuid))
                                {
                                    _shiftGuidList.Add(_shiftGuid);
                                }
                            }
                        }
                    }

                    F_CHOOSE_SHIFT fCsl = new F_CHOOSE_SHIFT();
                    if (fCsl.ShowDialog() == DialogResult.OK)
                    {
                        // The chooser returns shift GUIDs as strings. They are matched against the
                        // existing list by exact string equality.
                        List<string> shiftGuid = fCsl.shiftGuidList;
                        foreach (string guid in shiftGuid)
                        {
                            if (!_shiftGuidList.Contains(guid))
                            {
                                //增加班次
                                T_PROJECT_SHIFT model = new T_PROJECT_SHIFT();

                                // new Guid throws on text that is not a GUID. Links already added
                                // in this loop stay added, and BindShiftList is skipped because
                                // control jumps to the catch.
                                model.PROJECT_GUID = new Guid(_projectGUID);
                                model.SHIFT_GUID = new Guid(guid);
                                model.CREATE_PERN_GUID = new Guid(Management.strUSERGUID);
                                model.USE_YN = "Y";

                                // Each new link is active (USE_YN "Y") and records the current
                                // user as creator. The returned count is not checked, so a failed
                                // insert shows no message.
                                int resAdd = SCHEDULE_LOGIC.AddProjectShiftModel(model);
                            }
                        }
                        // Rebinds the shift grid after any OK, even when every chosen shift was
                        // already linked.
                        this.BindShiftList();
                    }
                    fCsl.Dispose();
                }
                else
                {
                    MessageBox.Show("请选择一个项目！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        private void rbc_menu_Click(object sender, EventArgs e)
        {
            try
            {
                // A click on the ribbon control itself reloads the project list.
                this.QueryData();
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        /// <summary>
        /// Adds employees to the focused project, the same way shifts are added. The list here
        /// holds the EMP_GUID values of employees already linked.
        /// </summary>
        private void btn_ChooseEmp_Click(object sender, EventArgs e)
        {
            try
            {
                int index = this.gv_Project.FocusedRowHandle;
                // Without a focused, selected project this returns silently, where
                // btn_ChooseShift_Click shows a prompt.
                if (index >= 0)
                {
                    if (this.gv_Project.SelectedRowsCount > 0)
                    {
                        string _projectGUID = this.gv_Project.GetRowCellValue(index, "PROJECT_GUID").ToString();
                        List<string> _empGuidList = new List<string>();
                        // This is the same query BindEmpList uses, so the list of linked EMP_GUID
                        // values matches the employee grid.
                        System.Data.DataSet ds = SCHEDULE_LOGIC.GetProjectEmlList(_projectGUID);
                        //赋值
                        if ((ds != null) && (ds.Tables != null) && (ds.Tables.Count > 0))
                        {
                            System.Data.DataTable dt = ds.Tables[0];
                            if ((dt != null) && (dt.Rows != null) && (dt.Rows.Count > 0))
                            {
                                foreach (System.Data.DataRow dr in dt.Rows)
                                {
                                    string _empGuid = dr["EMP_GUID"].ToString();
                                    if (!_empGuidList.Contains(_empGuid))
                                    {
                                        _empGuidList.Add(_empGuid);
                                    }
                                }
                            }
                        }

                        F_CHOOSE_EMP fCsl = new F_CHOOSE_EMP();
                        if (fCsl.ShowDialog() == DialogResult.OK)
                        {
                            // The chooser returns employee GUID strings in empGuidList. Each one
                            // not already linked becomes a new active link created by the current
                            // user.
                            List<string> empGuid = fCsl.empGuidList;
                            foreach (string guid in empGuid)
                            {
                                if (!_empGuidList.Contains(guid))
                                {
                                    //增加员工
                                    T_PROJECT_EMP model = new T_PROJECT_EMP();

                                    // Both GUIDs are parsed from strings. A malformed chooser
                                    // value throws here and skips the rebind, keeping any links
                                    // already added.
                                    model.PROJECT_GUID = new Guid(_projectGUID);
                                    model.EMP_GUID = new Guid(guid);
                                    model.USE_YN = "Y";
                                    model.CREATE_PERN_GUID = new Guid(Management.strUSERGUID);

                                    // The returned count is not checked. The rebind below shows
                                    // what was actually stored.
                                    int resAdd = SCHEDULE_LOGIC.AddProjectEmp(model);
                                }
                            }
                            this.BindEmpList();
                        }
                        fCsl.Dispose();
                    }
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        private void gv_Shift_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                // Uses the handle from the event arguments. Delete stays enabled only while a data
                // row of a non-empty grid has focus.
                int index = e.FocusedRowHandle;
                if (index >= 0 && this.gv_Shift.RowCount > 0)
                {
                    this.btn_DeleteShift.Enabled = true;
                }
                else
                {
                    this.btn_DeleteShift.Enabled = false;
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        private void gv_Emp_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                // Same rule as the shift grid: Delete is enabled only for a focused data row.
                int index = e.FocusedRowHandle;
                if (index >= 0 && this.gv_Emp.RowCount > 0)
                {
                    this.btn_DeleteEmp.Enabled = true;
                }
                else
                {
                    this.btn_DeleteEmp.Enabled = false;
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        /// <summary>
        /// Unlinks the focused shift from the focused project at once, with no confirmation and no
        /// operation log. The grid is rebound whatever DeleteProjectShift returns.
        /// </summary>
        private void btn_DeleteShift_Click(object sender, EventArgs e)
        {
            try
            {
                int indexP = this.gv_Project.FocusedRowHandle;
                int indexS = this.gv_Shift.FocusedRowHandle;
                if (indexS >= 0 && this.gv_Shift.RowCount > 0)
                {
                    // Both keys go to DeleteProjectShift as strings. The project comes from the
                    // project grid's focused row, which this guard does not check.
                    string PROJECT_GUID = this.gv_Project.GetRowCellValue(indexP, "PROJECT_GUID").ToString();
                    string SHIFT_GUID = this.gv_Shift.GetRowCellValue(indexS, "SHIFT_GUID").ToString();
                    int resDel = SCHEDULE_LOGIC.DeleteProjectShift(PROJECT_GUID, SHIFT_GUID);
                    this.BindShiftList();
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        /// <summary>
        /// Unlinks the focused employee from the focused project, with no confirmation or log
        /// entry, then rebinds the employee grid.
        /// </summary>
        private void btn_DeleteEmp_Click(object sender, EventArgs e)
        {
            try
            {
                int indexP = this.gv_Project.FocusedRowHandle;
                int indexE = this.gv_Emp.FocusedRowHandle;
                if (indexE >= 0 && this.gv_Emp.RowCount > 0)
                {
                    string PROJECT_GUID = this.gv_Project.GetRowCellValue(indexP, "PROJECT_GUID").ToString();
                    // EMP_GUID is read from the hidden column of the focused employee row.
                    string EMP_GUID = this.gv_Emp.GetRowCellValue(indexE, "EMP_GUID").ToString();
                    int resDel = SCHEDULE_LOGIC.DeleteProjectEmp(PROJECT_GUID, EMP_GUID);
                    this.BindEmpList();
                }
            }
            catch (Exception exc)
            {
                string id = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, exc.ToString());
                DBUtility.Log.ShowExceptionMessage(id);
            }
        }

        #endregion

        #region 函数
        //获取数据
        private void QueryData()
        {
            // An empty Hashtable is passed as the condition set, so GetProjectList receives no
            // filter keys.
            Hashtable condiction = new Hashtable();

            System.Data.DataSet ds = SCHEDULE_LOGIC.GetProjectList(condiction);
            if ((ds != null) && (ds.Tables != null) && (ds.Tables.Count > 0))
            {
                // The grid binds to the first table's DefaultView. BestFitColumns then sizes the
                // columns to their content, because ColumnAutoWidth is off.
                this.gc_Project.DataSource = ds.Tables[0].DefaultView;
                this.gv_Project.BestFitColumns();
            }
            else
            {
                // A result with no tables unbinds the grid rather than keeping the previous rows.
                this.gc_Project.DataSource = null;
            }
        }

        #region 参数列表(基本方法)

        //系统管理。
        public void setManage(object objGuid, object objName, object objCode)
        {
            // Management's members are reached through the type name, so these values are shared
            // by every instance in the process. The delete and add handlers parse strUSERGUID with
            // new Guid, and the exception log uses strUSERNAME. A null argument makes ToString
            // throw here.
            Management.strUSERGUID = objGuid.ToString();
            Management.strUSERNAME = objName.ToString();
            Management.strUSERCODE = objCode.ToString();
        }

        public void setManageEmp(object objGuid, object objName, object objCode, object objCity)
        {
            // Stores the employee identity and city code in the same shared Management members.
            // Each argument must be non-null.
            Management.strEMP_GUID = objGuid.ToString();
            Management.strEMP_NAME = objName.ToString();
            Management.strEMP_CODE = objCode.ToString();
            Management.strCITY_CODE = objCity.ToString();
        }

        public void setManagConSql(object CON_OA, object CON_CUST)
        {
            // Stores the two connection strings in Management. Each argument must be non-null.
            Management.strCONSQL_OA = CON_OA.ToString();
            Management.strCONSQL_CUST = CON_CUST.ToString();
        }
        #endregion

        //绑定店铺数据
        private void BindShopList()
        {
            // Rebinds the shop grid from the focused project. When there is no focused data row,
            // no selection, or a null PROJECT_GUID, the grid is unbound and the tab caption reset.
            int index = this.gv_Project.FocusedRowHandle;
            if (index >= 0)
            {
                if (this.gv_Project.SelectedRowsCount > 0)
                {
                    Hashtable condiction = new Hashtable();

                    if (this.gv_Project.GetRowCellValue(index, "PROJECT_GUID") != null)
                    {
                        string _projectGUID = this.gv_Project.GetRowCellValue(index, "PROJECT_GUID").ToString();
                        string _projectName = this.gv_Project.GetRowCellValue(index, "PROJECT_NAME").ToString();
                        // For a project named Alpha the tab reads "项目[Alpha]的店铺及挂号".
                        this.xtraTabPage1.Text = "项目[" + _projectName + "]的店铺及挂号";

                        // The shop query is filtered by the single key PROJECT_GUID, holding the
                        // GUID as text.
                        condiction.Add("PROJECT_GUID", _projectGUID);

                        System.Data.DataSet ds = SCHEDULE_LOGIC.GetOnlineShopList(condiction);
                        if ((ds != null) && (ds.Tables != null) && (ds.Tables.Count > 0))
                        {
                            this.gc_Shop.DataSource = ds.Tables[0].DefaultView;
                            this.gv_Shop.BestFitColumns();
                            // The chat-number grid is rebound right after the shops, so it follows
                            // the shop that has focus in the new data.
                            this.BindChatNo();
                        }
                    }
                    else
                    {
                        this.gc_Shop.DataSource = null;
                        this.xtraTabPage1.Text = "店铺及挂号";
                    }
                }
                else
                {
                    this.gc_Shop.DataSource = null;
                    this.xtraTabPage1.Text = "店铺及挂号";
                }
            }
            else
            {
                this.gc_Shop.DataSource = null;
                this.xtraTabPage1.Text = "店铺及挂号";
            }
        }

        //绑定挂号数据
        private void BindChatNo()
        {
            // Rebinds chat numbers from the focused shop. Any missing focus, selection or shop
            // GUID unbinds the grid and resets the column caption to "店铺挂号".
            int index = this.gv_Shop.FocusedRowHandle;
            if (index >= 0)
            {
                if (this.gv_Shop.SelectedRowsCount > 0)
                {
                    if (this.gv_Shop.GetRowCellValue(index, "ONLINE_SHOP_GUID") != null)
                    {
                        string _shopGUID = this.gv_Shop.GetRowCellValue(index, "ONLINE_SHOP_GUID").ToString();
                        string _shopName = this.gv_Shop.GetRowCellValue(index, "ONLINE_SHOP_NAME").ToString();
                        // The caption goes on the chat-number column header, not on the tab. For a
                        // shop named S1 it reads "店铺[S1]的挂号".
                        this.gridColumn_CHAT_NO.Caption = "店铺[" + _shopName + "]的挂号";

                        // Chat numbers are fetched by the shop GUID as text, not through a
                        // condition table as shops are.
                        System.Data.DataSet ds = SCHEDULE_LOGIC.GetShopChatNoList(_shopGUID);
                        if ((ds != null) && (ds.Tables != null) && (ds.Tables.Count > 0))
                        {
                            this.gc_ChatNo.DataSource = ds.Tables[0].DefaultView;
                            this.gv_ChatNo.BestFitColumns();
                        }
                    }
                    else
                    {
                        this.gc_ChatNo.DataSource = null;
                        this.gridColumn_CHAT_NO.Caption = "店铺挂号";
                    }
                }
                else
                {
                    this.gc_ChatNo.DataSource = null;
                    this.gridColumn_CHAT_NO.Caption = "店铺挂号";
                }
            }
            else
            {
                this.gc_ChatNo.DataSource = null;
                this.gridColumn_CHAT_NO.Caption = "店铺挂号";
            }
        }

        /// <summary>
        /// Returns true only when the text is non-empty and the clipboard write succeeds. Any
        /// exception from the write is swallowed and reported as false.
        /// </summary>
        public static bool SetTextToClipboard(string strText)
        {
            bool result;
            if (!string.IsNullOrEmpty(strText))
            {
                try
                {
                    DataObject dataObject = new DataObject();
                    // Stores the text as Unicode text, with conversion to other text formats
                    // allowed.
                    dataObject.SetData(DataFormats.UnicodeText, true, strText);
                    // The second argument true keeps the data on the clipboard after the
                    // application exits.
                    Clipboard.SetDataObject(dataObject, true);
                    result = true;
                    return result;
                }
                catch
                {
                }
            }
            result = false;
            return result;
        }

        //绑定班次数据
        private void BindShiftList()
        {
            // Same three-level check as BindShopList, filling the shift tab from the focused
            // project. For project Alpha the tab reads "项目[Alpha]的班次". Columns are not
            // best-fitted.
            int index = this.gv_Project.FocusedRowHandle;
            if (index >= 0)
            {
                if (this.gv_Project.SelectedRowsCount > 0)
                {
                    if (this.gv_Project.GetRowCellValue(index, "PROJECT_GUID") != null)
                    {
                        string _projectGUID = this.gv_Project.GetRowCellValue(index, "PROJECT_GUID").ToString();
                        string _projectName = this.gv_Project.GetRowCellValue(index, "PROJECT_NAME").ToString();
                        this.xtraTabPage2.Text = "项目[" + _projectName + "]的班次";

                        // This is the query btn_ChooseShift_Click also uses to find shifts already
                        // linked.
                        System.Data.DataSet ds = SCHEDULE_LOGIC.GetProjectShiftList(_projectGUID);
                        if ((ds != null) && (ds.Tables != null) && (ds.Tables.Count > 0))
                        {
                            this.gc_Shift.DataSource = ds.Tables[0].DefaultView;
                        }
                    }
                    else
                    {
                        this.gc_Shift.DataSource = null;
                        this.xtraTabPage2.Text = "班次";
                    }
                }
                else
                {
                    this.gc_Shift.DataSource = null;
                    this.xtraTabPage2.Text = "班次";
                }
            }
            else
            {
                this.gc_Shift.DataSource = null;
                this.xtraTabPage2.Text = "班次";
            }
        }

        //绑定员工数据
        private void BindEmpList()
        {
            // Same pattern for the employee tab. For project Alpha it reads "项目[Alpha]的员工", and
            // the grid is unbound whenever no project row has focus and a selection.
            int index = this.gv_Project.FocusedRowHandle;
            if (index >= 0)
            {
                if (this.gv_Project.SelectedRowsCount > 0)
                {
                    if (this.gv_Project.GetRowCellValue(index, "PROJECT_GUID") != null)
                    {
                        string _projectGUID = this.gv_Project.GetRowCellValue(index, "PROJECT_GUID").ToString();
                        string _projectName = this.gv_Project.GetRowCellValue(index, "PROJECT_NAME").ToString();
                        this.xtraTabPage3.Text = "项目[" + _projectName + "]的员工";

                        // This is the query btn_ChooseEmp_Click uses to find employees already
                        // linked to the project.
                        System.Data.DataSet ds = SCHEDULE_LOGIC.GetProjectEmlList(_projectGUID);
                        if ((ds != null) && (ds.Tables != null) && (ds.Tables.Count > 0))
                        {
                            this.gc_Emp.DataSource = ds.Tables[0].DefaultView;
                        }
                    }
                    else
                    {
                        this.gc_Emp.DataSource = null;
                        this.xtraTabPage3.Text = "员工";
                    }
                }
                else
                {
                    this.gc_Emp.DataSource = null;
                    this.xtraTabPage3.Text = "员工";
                }
            }
            else
            {
                this.gc_Emp.DataSource = null;
                this.xtraTabPage3.Text = "员工";
            }
        }
        #endregion
    }
}
