/*
 * Lets the user pick one or more shifts. On load, the shift table from SCHEDULE_LOGIC.GetShiftList
 * is bound to a read-only, multi-select grid. OK copies the SHIFT_GUID of each selected row into
 * the public shiftGuidList, then closes with DialogResult.OK so the caller can read that list.
 * Exceptions during loading or confirming are logged under Management.strUSERNAME and shown to the
 * user instead of propagating.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace SCHEDULE {
    using DBUtility;
    using DevExpress.XtraEditors;
    using DevExpress.XtraGrid.Columns;
    using DevExpress.XtraGrid.Views.Base;
    public partial class F_CHOOSE_SHIFT : XtraForm {
        /// <summary>
        /// This form never clears the list; OK only appends GUIDs not already present, so entries
        /// added before the dialog is shown are kept.
        /// </summary>
        public List<string> shiftGuidList = new List<string>();
        public F_CHOOSE_SHIFT() {
            InitializeComponent();
            this.Icon = oper.ico;
        }

        private void F_CHOOSE_SHIFT_Load(object sender, EventArgs e) {
            try {
                BindShiftList();
            } catch (Exception ex) {
                string writeLogRes = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(writeLogRes);
            }
        }

        private void btn_ok_Click(object sender, EventArgs e) {
            try {
                int[] selRowHandles = grdHeader.GetSelectedRows();
                if (selRowHandles.Length > 0) {
                    foreach (int selRowHdl in selRowHandles) {
                        string shiftGuid = grdHeader.GetRowCellValue(selRowHdl, "SHIFT_GUID").ToString();
                        if (!shiftGuidList.Contains(shiftGuid)) {
                            shiftGuidList.Add(shiftGuid);
                        }
                    }
                    // In a modal dialog this closes the form and makes ShowDialog return OK; with
                    // no selection the form stays open and only the hint is shown.
                    this.DialogResult = DialogResult.OK;
                } else {
                    MessageBox.Show("请至少选择一个班次！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            } catch (Exception ex) {
                string writeLogRes = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(writeLogRes);
            }
        }

        private void btn_cancel_Click(object sender, EventArgs e) {
            // DialogResult is left unset, so a modal caller's ShowDialog returns Cancel.
            this.Close();
        }


        private void BindShiftList() {
            Hashtable hashPar = new Hashtable();
            DataSet ds = SCHEDULE_LOGIC.GetShiftList(hashPar);
            // If the query yields no DataSet or no tables, the grid simply stays unbound and no
            // message is shown.
            if (ds != null) {
                if (ds.Tables != null) {
                    if (ds.Tables.Count > 0) {
                        this.dgv_all.DataSource = ds.Tables[0].DefaultView;
                        this.grdHeader.BestFitColumns();
                    }
                }
            }
        }
    }
}
