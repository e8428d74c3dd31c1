/*
 * Holds one display property's internal key, user-facing label, string value and Show/Hide state,
 * and keeps the visibility given at construction apart from the current one. Setting Visible
 * records the previous state in event args before overwriting it, then notifies any
 * DisplayStateChanged subscribers. ToString returns the label, so controls that list these objects
 * show the display name.
 */
using System.ComponentModel;

namespace HyDrawSystem
{
    /// <summary>
    /// プロパティ表示クラス
    /// </summary>
    public class DisplayPropertySpec
    {
        /// <summary>設計者専用ユーザー設定表示用の内部の文字列</summary>
        private string strInternalName;

        /// <summary>ユーザー設定表示用の文字列</summary>
        private string strDisplayName;

        /// <summary>値</summary>
        private string strValue;

        /// <summary>表示か非表示か</summary>
        private DisplayState dsVisible;

        /// <summary>オリジナルの表示か非表示のという、値</summary>
        private DisplayState dsInitialValue;

        /// <summary>値</summary>
        private string dsValue;

        /// <summary>設計者専用かどうか</summary>
        private bool IsDesignProp = false;

        /// <summary>
        /// 設計者専用かどうか
        /// </summary>
        public bool IsDesignProperty
        {
            // The flag starts false and is only stored here; nothing in this class acts on it.
            get { return IsDesignProp; }
            set { this.IsDesignProp = value; }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="InternalName">内部の文字列</param>
        /// <param name="DisplayName">ユーザー設定表示用の文字列</param>
        /// <param name="Visible">初期設定</param>
        public DisplayPropertySpec(string InternalName, string DisplayName, bool Visible)
        {
            this.strInternalName = InternalName;
            this.strDisplayName = DisplayName;
            // The current and initial states are set from the same flag, so they start equal;
            // later changes to Visible leave dsInitialValue untouched.
            if (Visible == true)
            {
                this.dsVisible = DisplayState.Show;
                this.dsInitialValue = DisplayState.Show;
            }
            else
            {
                this.dsVisible = DisplayState.Hide;
                this.dsInitialValue = DisplayState.Hide;
            }
        }

        /// <summary>
        /// 値
        /// </summary>
        internal string Value
        {
            // The constructor never sets the value, so it stays null until assigned.
            get { return this.strValue; }
            set { this.strValue = value; }
        }

        /// <summary>
        /// オリジナルの表示か非表示のという、値
        /// </summary>
        internal DisplayState InitalValue
        {
            // Because this setter is internal, the remembered original state can be replaced
            // without going through Visible and without raising the event.
            get { return this.dsInitialValue; }
            set { this.dsInitialValue = value; }
        }

        /// <summary>
        /// 表示か非表示
        /// </summary>
        public DisplayState Visible
        {
            get { return this.dsVisible; }
            set
            {
                // The args are filled before dsVisible is overwritten so that OldValue holds the
                // previous state; the event is raised even when the new value equals the old one.
                DiaplayStateChangedEventArgs ea = new DiaplayStateChangedEventArgs();
                ea.OldValue = this.dsVisible;
                ea.PropertyChanged = this;

                this.dsVisible = value;

                // The null check skips the call when no handler is attached.
                if (DisplayStateChanged != null)
                {
                    DisplayStateChanged(this, ea);
                }
            }
        }

        /// <summary>
        /// 内部の文字列を取得・設定
        /// </summary>
        public string InternalName
        {
            get { return strInternalName; }
            set { strInternalName = value; }
        }

        /// <summary>
        /// ユーザー設定表示用の文字列を取得・設定
        /// </summary>
        public string DispalyName
        {
            get { return strDisplayName; }
            set { strDisplayName = value; }
        }

        /// <summary>
        /// ユーザー設定表示用の文字列を取得
        /// </summary>
        /// <returns>ユーザー設定表示用の文</returns>
        public override string ToString()
        {
            // This returns null if the constructor was given a null display name.
            return strDisplayName;
        }

        /// <summary>
        /// Display値(StateのShout/Hide)変更時のイベントハンドラ(Delegate)
        /// </summary>
        public delegate void DisplayStateChangedEventHandler(object Sender, DiaplayStateChangedEventArgs e);
        /// <summary>
        /// Display値(StateのShout/Hide)変更時のイベント
        /// </summary>
        public event DisplayPropertySpec.DisplayStateChangedEventHandler DisplayStateChanged;
    }
}
