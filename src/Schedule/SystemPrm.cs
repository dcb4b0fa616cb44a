using System;

namespace Schedule {
    /// <summary>
    /// Marked Serializable so the whole settings record can be saved and restored as one value;
    /// renaming, reordering or retyping fields may stop older saved settings from loading.
    /// </summary>
    [System.Serializable]
    public struct SystemPrm {
        public bool OnlyOne;       // １スケジュールのみ可能
        public int fmLeft;          // フォームポジション Ｌｅｆｔ
        public int fmTop;           // フォームポジション Ｔｏｐ
        public int fmWidth;         // フォームポジション Ｗｉｄｔｈ
        public int fmHeight;        // フォームポジション Ｈｅｉｇｈｔ
        public int TitleWidth;      // 項目名領域の幅
        public int TableWidth;      // 日付領域の幅
        public int UnitHeight;      // セルの高さ
        public int ChildWidth;      // 項目名欄の幅
        public System.Drawing.Color BackColor;      // 背景色
        public System.Drawing.Color ForeColor;      // 文字色
        public System.Drawing.Color ChildColor;     // 項目領域文字色
        public System.Drawing.Font Font;            // フォント
        public string FileDirectory;                // ディレクトリ名
        public string PassWord;                     // パスワード
        public string PassWordB;                    // マスターパスワード
        public string Version;                      // プログラムバージョン
        /// <summary>
        /// Array of account names; a default struct leaves it null, so readers must check before
        /// indexing.
        /// </summary>
        public string[] Name;                       // アカウント名
        public string InportFileDirectory;          // インポートフォルダー
        public bool InportState;                    // システムドライブにインポート          
    }
}
