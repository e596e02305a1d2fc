/*
 * Shows 32 tag values and the connection state from an IPLink control. On load, the form collects
 * the txtValue0 to txtValue31 boxes into vTextBox by name, registers 32 tags U01.F01.T00 to T31
 * and then goes online. Each value event picks its box from the last two digits of the tag path,
 * so the tag names and the box order must stay aligned.
 */
using System;
using System.Windows.Forms;
//ClickOnceサンプルプログラムのために以下をプロジェクトに追加する
using sample08.Properties;

namespace sample08
{
    public partial class Form1 : Form
    {
        //テキストボックスの配列
        Control[] vTextBox = new Control[32];

        public Form1()
        {
            InitializeComponent();
        }

        private void Form1_Load(object sender, EventArgs e)
        {
            ///------------------------------------------------------
            ///オンラインプロパティの設定
            ///------------------------------------------------------

            //タグの配列を作る
            string[] vTag = new string[32];
            bool[] vOn = new bool[32];

            //テキストボックスの配列作成
            foreach (Control ctl in this.Controls)
            {
                // Controls not named txtValue0 to txtValue31, such as txtState and IPLink1, match
                // no index and are skipped.
                for (int m = 0; m <= 31; m++)
                {
                    if (ctl.Name == "txtValue" + m)
                    {
                        vTextBox[m] = ctl;
                        break;
                    }
                }
            }

            //ローカルタグをオンラインリストに追加する

            for (int m = 0; m <= 31; m++)
            {
                // For example, m = 5 gives "U01.F01.T05". The two-digit padding is what
                // IPLink1_ValueStateChanged later reads back as the index.
                vTag[m] = "U01.F01.T" + m.ToString("00");
                vOn[m] = true;
            }
            Object pos = null;
            IPLink1.AddTags(32, vTag, vOn, ref pos);

            //伝送パラメータの指定
            IPLink1.NetworkParam = ",3000,1000";

            //オンラインにする
            IPLink1.Online = true;

            //正常接続したら自動更新が有効になる
            IPLink1.CtlUpdate = true;
        }

        //CommunicationStateに変化が生じたことを示す
        private void IPLink1_StateChanged(object sender, AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent e)
        {
            //接続状態を取得する
            txtState.Text = Convert.ToString(e.state);
        }

        //タグの値が変化したことを示す
        private void IPLink1_ValueStateChanged(object sender, AxIPLINKLib5._DClientIPLinkEvents_ValueStateChangedEvent e)
        {
            int lngIndex;
            // For example, a path ending in "T07" yields index 7.
            lngIndex = Convert.ToInt16(e.tagPath.Substring(e.tagPath.Length - 2));

            //値が読み込めたかどうか
            if (e.state == true)
            {
                // Failed reads leave the box's previous text unchanged.
                vTextBox[lngIndex].Text = e.value.ToString();
            }
        }
    }

    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new Form1());
        }
    }
}
